''' <summary>
''' The third parties (employers, agencies) that pay part of a family's fees, in ThirdParties.
''' New clears the fields for a new entry; Delete hides the entry (Visible False) so the account
''' lines that name it keep their payer.
''' </summary>
Public Class frmThirdPartyDetails
    ''' <summary>
    ''' Holds dt so that SaveToDB can hand the whole set to the adapter's Update.
    ''' </summary>
    Private ds As New DataSet
    ''' <summary>
    ''' The ThirdParties rows that LoadData loaded; LoadData replaces this table on every load.
    ''' </summary>
    Private dt As DataTable
    ''' <summary>
    ''' The entry on screen; Nothing while a new one is being entered.
    ''' </summary>
    Private dr As DataRow

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        txtSuburb.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtSuburb.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtSuburb.AutoCompleteCustomSource = GetSuburbList()
        LoadData()
    End Sub

    Private Sub LoadData()
        dr = Nothing
        ' Clearing the set first leaves exactly one table in it, so the Update in SaveToDB sees
        ' only the freshly loaded rows.
        ds.Tables.Clear()
        ' Hidden entries are filtered out here, and ThirdPartyName joins Surname and FirstName for
        ' the list.
        dt = gblDBConnector.GetDataTable("Select Surname + ' ' + FirstName as ThirdPartyName, ThirdParties.* From ThirdParties Where Visible = " &
                                         gblDBConnector.GetBool(True) & " Order By Surname, FirstName")
        ' The table is named ThirdParties, the same name SaveToDB passes when it builds the
        ' adapter.
        dt.TableName = "ThirdParties"
        ds.Tables.Add(dt)
        dgvList.DataSource = dt
    End Sub

    Private Sub dgvList_SelectionChanged(sender As Object, e As EventArgs) Handles dgvList.SelectionChanged
        ' CurrentRow is Nothing while the grid has no rows, so there is no entry to show.
        If dgvList.CurrentRow Is Nothing Then Exit Sub
        SelectRow(DirectCast(dgvList.CurrentRow.DataBoundItem, DataRowView).Row)
    End Sub

    Private Sub SelectRow(row As DataRow)
        dr = row
        txtTitle.Text = row("Title").ToString
        txtFirstName.Text = row("FirstName").ToString
        txtSurname.Text = row("Surname").ToString
        txtOrganisation.Text = row("Organisation").ToString
        txtStreet.Text = row("Street").ToString
        ' Suburb, state and postcode all come from one suburb row looked up by SuburbGuid; when no
        ' row is found, all three boxes are blanked.
        Dim suburb As DataRow = GetSuburbDetails(row("SuburbGuid").ToString)
        txtSuburb.Text = If(suburb Is Nothing, "", suburb("Name").ToString)
        txtState.Text = If(suburb Is Nothing, "", suburb("Text1").ToString)
        txtPostCode.Text = If(suburb Is Nothing, "", suburb("Text2").ToString)
        txtLandPhone.Text = row("LandPhone").ToString
        txtMobilePhone.Text = row("MobilePhone").ToString
        txtEmail.Text = row("Email").ToString
    End Sub

    Private Sub btnAddNew_Click(sender As Object, e As EventArgs) Handles btnAddNew.Click
        ' Clearing dr makes the next Save insert a new row instead of overwriting the entry that
        ' was on screen.
        dr = Nothing
        For Each t In {txtTitle, txtFirstName, txtSurname, txtOrganisation, txtStreet, txtSuburb, txtState, txtPostCode, txtLandPhone, txtMobilePhone, txtEmail}
            t.Clear()
        Next
        txtFirstName.Focus()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' An entry needs either a surname or an organisation; text made only of spaces counts as
        ' empty.
        If Trim(txtSurname.Text) = "" AndAlso Trim(txtOrganisation.Text) = "" Then
            MsgBox("Please enter a surname or an organisation", , "Third Party")
            Exit Sub
        End If
        ' A new entry gets its own GUID and Visible True and is added to dt, so the adapter
        ' inserts it; otherwise the selected row is edited in place and saved as an update.
        If dr Is Nothing Then
            dr = dt.NewRow
            dr("thirdPartiesGuid") = Guid.NewGuid.ToString
            dr("Visible") = True
            dt.Rows.Add(dr)
        End If
        dr("Title") = txtTitle.Text
        dr("FirstName") = txtFirstName.Text
        dr("Surname") = txtSurname.Text
        dr("Organisation") = txtOrganisation.Text
        dr("Street") = txtStreet.Text
        ' An empty suburb box stores an empty string; otherwise GetSuburbGuid is given the trimmed
        ' suburb, state and postcode.
        dr("SuburbGuid") = If(Trim(txtSuburb.Text) = "", "", GetSuburbGuid(Trim(txtSuburb.Text), Trim(txtState.Text), Trim(txtPostCode.Text)))
        dr("LandPhone") = txtLandPhone.Text
        dr("MobilePhone") = txtMobilePhone.Text
        dr("Email") = txtEmail.Text
        dr("ModifiedOn") = Now
        dr("ModifiedBy") = clsCentreDetails.KMLoginFullName
        SaveToDB()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' When no entry is selected, as after New, there is nothing to delete.
        If dr Is Nothing Then Exit Sub
        If MsgBox("Are you sure you want to delete " & dr("FirstName").ToString & " " & dr("Surname").ToString & "?", MsgBoxStyle.YesNo, "Confirm") <> MsgBoxResult.Yes Then Exit Sub
        ' The row is only marked hidden and saved as an update, so LoadData then leaves it out of
        ' the list.
        dr("Visible") = False
        SaveToDB()
    End Sub

    Private Sub SaveToDB()
        ' The GUID is read before LoadData runs, because LoadData sets dr to Nothing and replaces
        ' dt.
        Dim guid As String = dr("thirdPartiesGuid").ToString
        gblDBConnector.BuildDataAdapter(gblDBConnector.GetDbConnection, "Select * From ThirdParties", "ThirdParties").Update(ds)
        LoadData()
        ' The saved entry is found again by its GUID and made current, which raises
        ' SelectionChanged and refills the fields; an entry that has just been hidden is no longer
        ' listed, so it is not found.
        For Each row As DataGridViewRow In dgvList.Rows
            If DirectCast(row.DataBoundItem, DataRowView)("thirdPartiesGuid").ToString = guid Then dgvList.CurrentCell = row.Cells(0)
        Next
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
