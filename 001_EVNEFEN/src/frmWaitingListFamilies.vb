''' <summary>
''' Families that have asked for a place but are not enrolled yet (WaitingListPendingFamilies); their
''' children are entered on the Pending Children screen. New clears the fields for a new family.
''' </summary>
Public Class frmWaitingListFamilies
    ''' <summary>
    ''' ds is the DataSet that SaveToDB passes to the adapter, which writes back the table named
    ''' "PendingFamilies".
    ''' </summary>
    Private ds As New DataSet
    Private dt As DataTable
    ''' <summary>
    ''' The family on screen; Nothing while a new one is being entered.
    ''' </summary>
    Private dr As DataRow

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        txtParentSuburb.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtParentSuburb.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtParentSuburb.AutoCompleteCustomSource = GetSuburbList()
        LoadData()
    End Sub

    Private Sub LoadData()
        ' Clearing dr stops the form from editing a row of the table that is about to be replaced.
        dr = Nothing
        ' Removing the old table first matters, because adding a second table with the same name
        ' would throw.
        ds.Tables.Clear()
        ' ParentName is built for the grid display; the other columns are the stored family
        ' fields.
        dt = gblDBConnector.GetDataTable("Select ParentLastName + ' ' + ParentFirstName as ParentName, WaitingListPendingFamilies.* From WaitingListPendingFamilies Order By ParentLastName, ParentFirstName")
        dt.TableName = "PendingFamilies"
        ds.Tables.Add(dt)
        dgvList.DataSource = dt
    End Sub

    Private Sub dgvList_SelectionChanged(sender As Object, e As EventArgs) Handles dgvList.SelectionChanged
        ' CurrentRow is Nothing when the grid has no rows.
        If dgvList.CurrentRow Is Nothing Then Exit Sub
        SelectRow(DirectCast(dgvList.CurrentRow.DataBoundItem, DataRowView).Row)
    End Sub

    Private Sub SelectRow(row As DataRow)
        dr = row
        txtParentFirstName.Text = row("ParentFirstName").ToString
        txtParentLastName.Text = row("ParentLastName").ToString
        ' Null or very early dates show as blank. The escaped slashes keep "/" whatever the
        ' culture's date separator is.
        txtParentDOB.Text = If(DateCheck(row("ParentDOB")) > #1/1/1900#, CDate(row("ParentDOB")).ToString("dd\/MM\/yyyy"), "")
        txtParentCRN.Text = row("ParentCRN").ToString
        txtParentStreet.Text = row("ParentStreet").ToString
        ' Name, Text1 and Text2 of the suburb row fill the suburb, state and postcode boxes; an
        ' unknown suburb leaves all three blank.
        Dim suburb As DataRow = GetSuburbDetails(row("ParentSuburbGuid").ToString)
        txtParentSuburb.Text = If(suburb Is Nothing, "", suburb("Name").ToString)
        txtParentState.Text = If(suburb Is Nothing, "", suburb("Text1").ToString)
        txtParentPostCode.Text = If(suburb Is Nothing, "", suburb("Text2").ToString)
        txtParentHomePhone.Text = row("ParentHomePhone").ToString
        txtParentMobilePhone.Text = row("ParentMobilePhone").ToString
        txtParentEmail.Text = row("ParentEmail").ToString
    End Sub

    Private Sub btnAddNew_Click(sender As Object, e As EventArgs) Handles btnAddNew.Click
        ' With dr cleared, the next Save inserts a new family instead of overwriting the one on
        ' screen.
        dr = Nothing
        For Each t In {txtParentFirstName, txtParentLastName, txtParentDOB, txtParentCRN, txtParentStreet, txtParentSuburb, txtParentState, txtParentPostCode,
                       txtParentHomePhone, txtParentMobilePhone, txtParentEmail}
            t.Clear()
        Next
        txtParentFirstName.Focus()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Trim(txtParentLastName.Text) = "" Then
            MsgBox("Please enter the parent's surname", , "Pending Family")
            Exit Sub
        End If
        ' Date of birth is optional; when given, it must pass IsDate.
        If Trim(txtParentDOB.Text) <> "" AndAlso Not IsDate(Trim(txtParentDOB.Text)) Then
            MsgBox("Date of birth looks a bit odd, please use dd/MM/yyyy.", , "Date of Birth")
            Exit Sub
        End If
        If dr Is Nothing Then
            ' A new family gets a fresh GUID and is added to dt, so the adapter inserts it on
            ' Update.
            dr = dt.NewRow
            dr("WaitingListPendingFamiliesGuid") = Guid.NewGuid.ToString
            dt.Rows.Add(dr)
        End If
        dr("ParentFirstName") = txtParentFirstName.Text
        dr("ParentLastName") = txtParentLastName.Text
        ' CObj gives both If branches the type Object, so a blank date stores DBNull.
        dr("ParentDOB") = If(Trim(txtParentDOB.Text) = "", DBNull.Value, CObj(CDate(Trim(txtParentDOB.Text))))
        dr("ParentCRN") = txtParentCRN.Text
        dr("ParentStreet") = txtParentStreet.Text
        ' A blank suburb stores ""; otherwise suburb, state and postcode are looked up together to
        ' find the GUID.
        dr("ParentSuburbGuid") = If(Trim(txtParentSuburb.Text) = "", "", GetSuburbGuid(Trim(txtParentSuburb.Text), Trim(txtParentState.Text), Trim(txtParentPostCode.Text)))
        dr("ParentHomePhone") = txtParentHomePhone.Text
        dr("ParentMobilePhone") = txtParentMobilePhone.Text
        dr("ParentEmail") = txtParentEmail.Text
        dr("ModifiedOn") = Now
        dr("ModifiedBy") = clsCentreDetails.KMLoginFullName
        ' The GUID is passed so the same family is selected again after the reload.
        SaveToDB(dr("WaitingListPendingFamiliesGuid").ToString)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If dr Is Nothing Then Exit Sub
        If MsgBox("Are you sure you want to delete " & dr("ParentFirstName").ToString & " " & dr("ParentLastName").ToString & "?", MsgBoxStyle.YesNo, "Confirm") <> MsgBoxResult.Yes Then Exit Sub
        ' Delete only marks the row; SaveToDB's Update then deletes it from the table.
        dr.Delete()
        SaveToDB("")
    End Sub

    Private Sub SaveToDB(selectGuid As String)
        ' Update writes every pending change in ds, and LoadData then replaces the table with
        ' fresh data.
        gblDBConnector.BuildDataAdapter(gblDBConnector.GetDbConnection, "Select * From WaitingListPendingFamilies", "PendingFamilies").Update(ds)
        LoadData()
        For Each row As DataGridViewRow In dgvList.Rows
            ' Setting CurrentCell moves the selection, which raises SelectionChanged and refills
            ' the fields from that row.
            If DirectCast(row.DataBoundItem, DataRowView)("WaitingListPendingFamiliesGuid").ToString = selectGuid Then dgvList.CurrentCell = row.Cells(0)
        Next
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
