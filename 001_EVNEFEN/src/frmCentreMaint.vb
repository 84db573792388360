''' <summary>
''' The centre's own details (name, address, contact numbers, ABN/ACN, opening hours and current
''' week) on the single CentreDetails row; the row is created when the database has none yet.
''' </summary>
Public Class frmCentreMaint
    ''' <summary>
    ''' Holds the CentreDetails table so that the adapter in btnSave_Click can update it by table
    ''' name.
    ''' </summary>
    Private ds As New DataSet
    Private dt As DataTable

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        dt = gblDBConnector.GetDataTable("Select * from CentreDetails")
        ' The name has to match the table name given to BuildDataAdapter on save, or Update(ds)
        ' will not find this table.
        dt.TableName = "CentreDetails"
        ds.Tables.Add(dt)
        txtSuburb.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtSuburb.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        ' The suburb suggestions are set up before the empty-table exit, so they also work when
        ' the centre is being entered for the first time.
        txtSuburb.AutoCompleteCustomSource = GetSuburbList()
        ' With no row yet, every field stays blank, and btnSave_Click creates the row.
        If dt.Rows.Count = 0 Then Exit Sub
        Dim row As DataRow = dt.Rows(0)
        txtCentreName.Text = row("Name").ToString
        txtStreet.Text = row("Street").ToString
        ' If the stored guid matches no suburb, the suburb, state and postcode boxes stay empty.
        Dim suburb As DataRow = GetSuburbDetails(row("SuburbGuid").ToString)
        If suburb IsNot Nothing Then
            txtSuburb.Text = suburb("Name").ToString
            txtState.Text = suburb("Text1").ToString
            txtPostCode.Text = suburb("Text2").ToString
        End If
        txtPhone.Text = row("Phone").ToString
        txtMobile.Text = row("Mobile").ToString
        txtFax.Text = row("Fax").ToString
        txtEmailAddress.Text = row("EmailAddress").ToString
        txtABN.Text = row("ABN").ToString
        txtACN.Text = row("ACN").ToString
        txtOpeningTime.Text = row("OpeningTime").ToString
        txtClosingTime.Text = row("ClosingTime").ToString
        txtCurrentWeek.Text = row("YearWeek").ToString
        txtNotes.Text = row("Notes").ToString
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Whitespace-only text counts as blank. The name is the only field that is required.
        If Len(Trim(txtCentreName.Text)) = 0 Then
            MsgBox("Please enter the centre's name", , "Centre Name")
            Exit Sub
        End If
        Dim row As DataRow
        ' Only the first row is ever read or written, so any further rows are left untouched.
        If dt.Rows.Count > 0 Then
            row = dt.Rows(0)
        Else
            row = dt.NewRow()
            row("CentreDetailsGUID") = Guid.NewGuid.ToString
            dt.Rows.Add(row)
        End If
        row("Name") = txtCentreName.Text
        row("Street") = txtStreet.Text
        ' A blank suburb leaves the stored one as it was; a new one is added to the suburb list.
        If Trim(txtSuburb.Text) <> "" Then row("SuburbGuid") = GetSuburbGuid(Trim(txtSuburb.Text), Trim(txtState.Text), Trim(txtPostCode.Text))
        row("Phone") = txtPhone.Text
        row("Mobile") = txtMobile.Text
        row("Fax") = txtFax.Text
        row("EmailAddress") = txtEmailAddress.Text
        row("ABN") = txtABN.Text
        row("ACN") = txtACN.Text
        ' Text that IsDate rejects leaves the stored time unchanged, or DBNull on a new row.
        If IsDate(txtOpeningTime.Text) Then row("OpeningTime") = txtOpeningTime.Text
        If IsDate(txtClosingTime.Text) Then row("ClosingTime") = txtClosingTime.Text
        row("YearWeek") = txtCurrentWeek.Text
        row("Notes") = txtNotes.Text

        Dim cn = gblDBConnector.GetDbConnection()
        gblDBConnector.BuildDataAdapter(cn, "Select * from CentreDetails", "CentreDetails").Update(ds)
        ' Marks the saved row Unchanged, so the data set no longer holds it as a pending insert or
        ' update.
        ds.AcceptChanges()
        ' The rest of the program reads the centre from the shared details.
        clsCentreDetails.RefreshCentreDetails()
        clsCentreDetails.SetMainCaption()
        Me.Close()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
