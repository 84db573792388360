Imports System.Data.OleDb
Imports KindyManager.Services.PaymentGateways

''' <summary>
''' Works out what each family registered with the current payment gateway owes up to a week,
''' and asks the gateway to debit the ticked families. Each debit is kept in EziDebitTransactions,
''' one row per child under the payment's reference, as Uploaded until it is downloaded.
''' </summary>
Public Class frmEziDebitUpload

    Private mGateway As IPaymentGatewayService
    ''' <summary>
    ''' Filled by CalculateAmountsOwing and bound to the grid. UploadSelected reads the user's edits
    ''' to Amount and Selected back from it, which is why Upload stays disabled until a calculation
    ''' has run.
    ''' </summary>
    Private mFamilies As DataTable
    ''' <summary>
    ''' Per family: each child's guid, name and amount owing.
    ''' </summary>
    Private mChildren As New Dictionary(Of String, List(Of Tuple(Of String, String, Decimal)))

    Private Sub frmEziDebitUpload_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mGateway = Bootstrap.GetCurrentPaymentGateway()
        If mGateway Is Nothing Then
            Me.ShowErrorMessage("No payment gateway is set up in the centre details.", "Unsuccessful")
            Me.RunOnLoaded(AddressOf Me.Close)
            Return
        End If
        lblGateway.Text = "Gateway: " & mGateway.GatewayType
        txtYearWeek.Text = clsCentreDetails.CentreYearWeek
        dtpDebitDate.Value = Today
        ' Upload stays off until CalculateAmountsOwing has filled mFamilies.
        btnUpload.Enabled = False
    End Sub

    Private Sub btnCalculate_Click(sender As Object, e As EventArgs) Handles btnCalculate.Click
        ' The trimmed text is validated here and the same trimmed text is used for the
        ' calculation.
        If Not clsYearWeekDates.ValidateYearWeek(Trim(txtYearWeek.Text)) Then
            MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            Exit Sub
        End If
        CalculateAmountsOwing(Trim(txtYearWeek.Text))
    End Sub

    ''' <summary>
    ''' A child owes its balance up to and including the week, less what was uploaded for it and
    ''' has not been downloaded yet; never less than nothing.
    ''' </summary>
    Public Sub CalculateAmountsOwing(yearWeek As String)
        mFamilies = New DataTable
        ' Only registrations marked Active for this gateway type are listed. CustomerId is what
        ' AddPaymentAsync is later given to debit.
        Using da As New OleDbDataAdapter("Select FamilyGuid as FamilyGuid, FamilyName as FamilyName, CustomerId as CustomerId From FamilyPaymentGateway Where GatewayType = ? And KMStatus = 'Active' Order By FamilyName", gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@GatewayType", mGateway.GatewayType)
            da.Fill(mFamilies)
        End Using
        ' These columns are added after Fill, so each row's values stay null until the loop below
        ' sets them.
        mFamilies.Columns.Add("Owing", GetType(Decimal))
        mFamilies.Columns.Add("Amount", GetType(Decimal))
        mFamilies.Columns.Add("Selected", GetType(Boolean))
        mFamilies.Columns.Add("Status", GetType(String))
        ' The dictionary is cleared on each run, so SaveUpload splits amounts by the children and
        ' owing of the latest calculation only.
        mChildren.Clear()
        ' The balance is asked up to the week after the chosen one.
        Dim nextWeek = clsYearWeekDates.AddToYW(yearWeek, 1)
        For Each family As DataRow In mFamilies.Rows
            Dim familyGuid = $"{family("FamilyGuid")}"
            Dim children As New List(Of Tuple(Of String, String, Decimal))
            ' Quotes in the guid are doubled because this query is built by joining strings.
            Dim dtChildren = gblDBConnector.GetDataTable("Select ChildrenGuid, FirstName & ' ' & Surname as ChildName From Children Where Visible = True And FamilyGuid = '" & familyGuid.Replace("'", "''") & "' Order By FirstName")
            For Each child As DataRow In dtChildren.Rows
                Dim childGuid = $"{child("ChildrenGuid")}"
                ' Money uploaded but not downloaded yet is taken off so it is not asked for twice.
                ' A balance of 120 with 50 still Uploaded owes 70. With 150 Uploaded the result is
                ' -30, which Math.Max raises to 0.
                Dim owing = clsAccountGenerator.GetBalanceUntilYearWeek(childGuid, nextWeek) - UploadedNotDownloaded(childGuid)
                children.Add(Tuple.Create(childGuid, $"{child("ChildName")}", Math.Max(owing, 0D)))
            Next
            mChildren(familyGuid) = children
            ' The family owes the sum of its children. Amount starts equal to that and is the
            ' value the user may change. The family is ticked only when it owes more than 0.
            family("Owing") = children.Sum(Function(c) c.Item3)
            family("Amount") = family("Owing")
            family("Selected") = DecCheck(family("Owing")) > 0
        Next
        ' Accepting the changes makes the computed values the rows' starting state before the grid
        ' is bound.
        mFamilies.AcceptChanges()
        grdFamilies.DataSource = mFamilies
        grdFamilies.Columns("FamilyGuid").Visible = False
        ' Amount and Selected are left editable, and every other visible column is read-only.
        For Each columnName In {"FamilyName", "CustomerId", "Owing", "Status"}
            grdFamilies.Columns(columnName).ReadOnly = True
        Next
        grdFamilies.Columns("Owing").DefaultCellStyle.Format = "N2"
        grdFamilies.Columns("Amount").DefaultCellStyle.Format = "N2"
        btnUpload.Enabled = mFamilies.Rows.Count > 0
        lblStatus.Text = $"{mFamilies.Rows.Count} families registered with the gateway"
    End Sub

    Private Shared Function UploadedNotDownloaded(childGuid As String) As Decimal
        Using cn As New OleDbConnection(gblConnectionString), cmd As New OleDbCommand("Select Sum(UploadedAmount) From EziDebitTransactions Where ChildGuid = ? And KMStatus = 'Uploaded'", cn)
            cmd.Parameters.AddWithValue("@ChildGuid", childGuid)
            cn.Open()
            Return DecCheck(cmd.ExecuteScalar())
        End Using
    End Function

    Private Async Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        Await UploadSelected()
    End Sub

    ''' <summary>
    ''' Sends one debit per ticked family with an amount, and records it once the gateway has
    ''' taken it.
    ''' </summary>
    Public Async Function UploadSelected() As Task
        ' EndEdit commits a cell still being edited, so an amount just typed or a box just ticked
        ' is seen by the loop.
        grdFamilies.EndEdit()
        btnUpload.Enabled = False
        Dim uploaded = 0
        Try
            For Each family As DataRow In mFamilies.Rows
                Dim amount = DecCheck(family("Amount"))
                ' Unticked families, and amounts of 0 or less, are skipped whatever Owing says.
                If Not BoolCheck(family("Selected")) OrElse amount <= 0 Then Continue For
                ' A new 32-hex-digit reference is made for each debit. It ties the child rows
                ' together and is the key that the download and restore forms group and update by.
                Dim reference = Guid.NewGuid().ToString("N")
                lblStatus.Text = $"Uploading {family("FamilyName")}..."
                ' Families are sent one after another. The same reference goes to the gateway and
                ' into the saved rows.
                Dim response = Await mGateway.AddPaymentAsync($"{family("CustomerId")}", reference, dtpDebitDate.Value.Date, amount)
                ' A refusal saves nothing and only fills the Status column, so the family owes the
                ' same on the next calculation.
                If Not response.WasSuccessful Then
                    family("Status") = $"Refused: {response.ErrorCode} {response.ErrorMessage}"
                    Continue For
                End If
                ' Rows are saved only after the gateway has accepted the debit. The returned id
                ' becomes EziPaymentId, which DownloadPayments passes back to ask for the
                ' payment's status.
                SaveUpload(family, reference, response.Result, amount)
                family("Status") = "Uploaded"
                uploaded += 1
            Next
            ' Accepting the changes marks the Status text and the edits as the rows' current
            ' state.
            mFamilies.AcceptChanges()
            lblStatus.Text = $"{uploaded} payments uploaded"
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            btnUpload.Enabled = True
        End Try
    End Function

    ''' <summary>
    ''' The amount is shared over the children in turn up to what each owes; anything over goes to
    ''' the last child.
    ''' </summary>
    Private Sub SaveUpload(family As DataRow, reference As String, paymentId As String, amount As Decimal)
        Dim children = mChildren($"{family("FamilyGuid")}")
        Dim remaining = amount
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            ' All child rows of the reference go into one transaction. If an insert throws, the
            ' transaction is disposed without a commit and none of this reference's rows are kept.
            Using tx = cn.BeginTransaction()
                For i = 0 To children.Count - 1
                    ' Take children owing 30, 50 and 10 with 100 paid: the shares are 30 and 50,
                    ' then the last child takes the remaining 20. With 60 paid the shares are 30
                    ' and 30, the last gets 0, and no row is written for it.
                    Dim share = If(i = children.Count - 1, remaining, Math.Min(children(i).Item3, remaining))
                    remaining -= share
                    If share = 0 Then Continue For
                    Using cmd As New OleDbCommand("Insert Into EziDebitTransactions (EziDebitTransactionsGuid, ChildGuid, FamilyGuid, GatewayType, FamilyEziReference, KMStatus, UploadedAmount, UploadedDate, EziKmReference, EziDebitDate, EziPaymentId, EziScheduledAmount, EziPaymentStatus, ModifiedOn, ModifiedBy) " &
                                                  "Values (?, ?, ?, ?, ?, 'Uploaded', ?, ?, ?, ?, ?, ?, 'Pending', ?, ?)", cn, tx)
                        cmd.Parameters.AddWithValue("@EziDebitTransactionsGuid", Guid.NewGuid().ToString())
                        cmd.Parameters.AddWithValue("@ChildGuid", children(i).Item1)
                        cmd.Parameters.AddWithValue("@FamilyGuid", $"{family("FamilyGuid")}")
                        cmd.Parameters.AddWithValue("@GatewayType", mGateway.GatewayType)
                        cmd.Parameters.AddWithValue("@FamilyEziReference", $"{family("CustomerId")}")
                        ' Money goes in as Currency. UploadedAmount and EziScheduledAmount both
                        ' start as this child's share.
                        cmd.Parameters.Add("@UploadedAmount", OleDbType.Currency).Value = share
                        cmd.Parameters.Add("@UploadedDate", OleDbType.Date).Value = Now
                        cmd.Parameters.AddWithValue("@EziKmReference", reference)
                        cmd.Parameters.Add("@EziDebitDate", OleDbType.Date).Value = dtpDebitDate.Value.Date
                        cmd.Parameters.AddWithValue("@EziPaymentId", paymentId)
                        cmd.Parameters.Add("@EziScheduledAmount", OleDbType.Currency).Value = share
                        cmd.Parameters.Add("@ModifiedOn", OleDbType.Date).Value = Now
                        cmd.Parameters.AddWithValue("@ModifiedBy", $"{clsCentreDetails.KMLoginFullName}")
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                tx.Commit()
            End Using
        End Using
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
