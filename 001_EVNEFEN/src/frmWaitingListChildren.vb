''' <summary>
''' Edits children on a waiting list: a grid lists every pending child from the database, and the
''' fields beside it edit whichever row is selected. LoadData fills one DataSet with children,
''' families and priorities, and puts a blank placeholder row at the top of the children table that
''' stands for a new record. Choosing a grid row calls SelectRow, which copies that row into the
''' fields and remembers it in dr. SaveRecord writes the fields back into dr and pushes the table to
''' the database through SaveToDB. Leaving an edited row, or closing the form, first asks whether to
''' save, and the CancelRow field carries a cancelled or failed save back to the caller so it can
''' keep the user in place.
''' </summary>
Public Class frmWaitingListChildren
    ''' <summary>
    ''' Holds the PendingChildren, Families and Priorities tables; the data adapter updates from
    ''' this set.
    ''' </summary>
    Private ds As New DataSet
    Private dt As DataTable
    ''' <summary>
    ''' The row now shown in the fields; SelectRow sets it and SaveRecord writes into it.
    ''' </summary>
    Private dr As DataRow
    Private bs1 As BindingSource
    ''' <summary>
    ''' -1 means carry on; SaveRecord sets it to the row index when the user cancels or the save
    ''' fails.
    ''' </summary>
    Private CancelRow As Integer = -1

    ''' <summary>
    ''' The flag lives on CmpFormChanged1, so the form and that component read and write one shared
    ''' value.
    ''' </summary>
    Private Property formChanged As Boolean
        Get
            Return CmpFormChanged1.Changed
        End Get
        Set(value As Boolean)
            CmpFormChanged1.Changed = value
        End Set
    End Property
    Private Property Loading As Boolean
        Get
            Return CmpFormChanged1.Loading
        End Get
        Set(value As Boolean)
            CmpFormChanged1.Loading = value
        End Set
    End Property


    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        ' The tables and bindings must exist before the fields are sized or focused.
        LoadData()
        SetFieldSizes()

        cmbFamily.Focus()

    End Sub
    Private Sub LoadData()

        Dim dr As DataRow

        ds.Tables.Clear()


        ' ChildName is computed in the query only for display in the grid.
        dt = gblDBConnector.GetDataTable("SELECT ChildLastName + ' ' + ChildFirstName as ChildName, WaitingListPendingChildren.* from WaitingListPendingChildren order by ChildLastName, ChildFirstName")
        dt.TableName = "PendingChildren"
        ds.Tables.Add(dt)

        LoadFamilyDropDown()

        Dim dtPriority = gblDBConnector.GetDataTable("SELECT ClassificationsGuid, Name as PriorityName FROM Classifications WHERE TypeID = " & TypeOfClassification.WaitingListPriorityType & " ORDER BY Code")
        dtPriority.TableName = "Priorities"
        ds.Tables.Add(dtPriority)

        Dim drPriority As DataRow
        drPriority = dtPriority.NewRow
        drPriority("ClassificationsGuid") = DBNull.Value
        drPriority("PriorityName") = ""
        ' Blank first entry with a null GUID; AcceptChanges marks it Unchanged so it is not seen
        ' as an edit.
        dtPriority.Rows.InsertAt(drPriority, 0)
        drPriority.AcceptChanges()
        ds.AcceptChanges()

        dr = dt.NewRow
        dr("ID") = DBNull.Value
        dr("ChildName") = ""
        ' Placeholder for a new child at position 0; being Unchanged, it is ignored by the adapter
        ' until SaveRecord calls SetAdded on it.
        dt.Rows.InsertAt(dr, 0)
        dr.AcceptChanges()

        dgChildren.AutoGenerateColumns = False

        bs1 = New BindingSource(ds, "PendingChildren")

        dgChildren.DataSource = bs1
    End Sub
    Private Sub LoadFamilyDropDown()
        ' Removing the old table lets this run again after families are edited, without a
        ' duplicate table name.
        If ds.Tables.Contains("Families") Then ds.Tables.Remove("Families")

        Dim dtFamily As DataTable


        dtFamily = gblDBConnector.GetDataTable("select ParentLastName + ' ' + ParentFirstName  as ParentName, WaitingListPendingFamiliesGuid from WaitingListPendingFamilies ORDER BY ParentLastName,ParentFirstName")
        dtFamily.TableName = "Families"
        ds.Tables.Add(dtFamily)

        Dim dr As DataRow
        dr = dtFamily.NewRow
        dr("WaitingListPendingFamiliesGuid") = DBNull.Value
        dr("ParentName") = ""
        ' Index 0 is the blank entry, so SelectedIndex 0 means no family, and SaveRecord stores
        ' DBNull for it.
        dtFamily.Rows.InsertAt(dr, 0)
        dr.AcceptChanges()

        cmbFamily.DataSource = dtFamily
        cmbFamily.DisplayMember = "ParentName"
        cmbFamily.ValueMember = "WaitingListPendingFamiliesGuid"

    End Sub
    Private Sub SetFieldSizes()
        Me.txtChildFirstname.MaxLength = 20
        Me.txtChildSurname.MaxLength = 20
        Me.txtCRN.MaxLength = 20
        ' Ten characters fits a date typed as dd/MM/yyyy.
        Me.txtDOB.MaxLength = 10

    End Sub
    ''' <summary>
    ''' With askQuestion False the answer is taken as Yes. Answering No leaves the edits in the
    ''' fields and formChanged still set. Cancel, an invalid date or any error sets CancelRow to
    ''' rowIndex.
    ''' </summary>
    Private Sub SaveRecord(askQuestion As Boolean, rowIndex As Integer)

        If formChanged Then
            Dim result As DialogResult
            If askQuestion Then
                result = MsgBox("Do you want to save the changes?", MsgBoxStyle.YesNoCancel)
            Else
                result = DialogResult.Yes
            End If

            If result = DialogResult.Yes Then
                Try

                    Dim waitingListChildGuid As String
                    ' The date is checked before any field is written, so a bad date leaves dr
                    ' unchanged.
                    If Len(Trim(txtDOB.Text)) > 0 AndAlso Not IsDate(Trim(txtDOB.Text)) Then
                        Throw New Exception("Date of birth looks a bit odd, dont forget to correct it.")
                    End If
                    ' An empty GUID on an Unchanged row means the blank placeholder; SetAdded
                    ' turns it into an insert for the next Update.
                    If String.IsNullOrEmpty($"{dr("WaitingListPendingChildrenGuid")}") AndAlso dr.RowState = DataRowState.Unchanged Then
                        dr.SetAdded()
                    Else
                        waitingListChildGuid = $"{dr("WaitingListPendingChildrenGuid")}"
                    End If

                    If cmbFamily.SelectedIndex > 0 Then
                        dr("PendingFamilyGuid") = cmbFamily.SelectedValue
                    Else
                        dr("PendingFamilyGuid") = DBNull.Value
                    End If

                    dr("ChildFirstName") = txtChildFirstname.Text
                    dr("ChildLastName") = txtChildSurname.Text
                    dr("ChildCRN") = txtCRN.Text
                    If Len(Trim(txtDOB.Text)) > 0 Then
                        If Not IsDate(Trim(txtDOB.Text)) Then
                            Throw New Exception("Date of birth looks a bit odd, dont forget to correct it.")
                        End If
                        dr("ChildDOB") = CDate(txtDOB.Text)
                    Else
                        dr("ChildDOB") = DBNull.Value
                    End If

                    If rdoMale.Checked Then
                        dr("ChildGender") = "M"
                    Else
                        ' Any choice other than Male is stored as "F".
                        dr("ChildGender") = "F"
                    End If

                    dr("WaitingListComments") = txtWaitingListComments.Text


                    ' A new record gets its display name and a fresh GUID. A new blank placeholder
                    ' is then inserted at index 0, so a blank row stays at the top for the next
                    ' child.
                    If String.IsNullOrEmpty($"{dr("WaitingListPendingChildrenGuid")}") = True Then  ' NEW Record
                        dr("ChildName") = txtChildFirstname.Text & " " & txtChildSurname.Text

                        dr("WaitingListPendingChildrenGuid") = Guid.NewGuid.ToString

                        Dim drNew As DataRow
                        drNew = dt.NewRow
                        drNew("WaitingListPendingChildrenGuid") = DBNull.Value
                        drNew("ChildName") = ""
                        dt.Rows.InsertAt(drNew, 0)
                        drNew.AcceptChanges()

                    End If

                    SaveToDB()

                    formChanged = False

                Catch ex As Exception
                    MsgBox(ex.Message)
                    CancelRow = rowIndex
                End Try

            ElseIf result = DialogResult.No Then
            Else
                CancelRow = rowIndex
            End If

        End If
    End Sub
    Private Sub SaveToDB()
        Dim dbcon2 As IDbConnection = gblDBConnector.GetDbConnection

        ' NOW SAVE THE DATA TABLE TO THE DATABASE
        Dim da2 As IDataAdapter = gblDBConnector.BuildDataAdapter(dbcon2, "select * from WaitingListPendingChildren", "PendingChildren")
        ' Sends the added, changed and deleted rows of the data set to the database through an
        ' adapter built for PendingChildren.
        da2.Update(ds)

        formChanged = False
    End Sub
    Private Sub SelectRow(dr As DataRow)

        Dim currentDr = Me.dr

        If dr IsNot Nothing Then
            Loading = True

            ' The combo's value member is the family GUID, so this selects the matching family. A
            ' null value falls back to the combo's own handling.
            cmbFamily.SelectedValue = dr("PendingFamilyGuid")
            cmbFamily.Enabled = True
            txtChildFirstname.Text = dr("ChildFirstName").ToString
            txtChildSurname.Text = dr("ChildLastName").ToString
            txtCRN.Text = dr("ChildCRN").ToString
            ' A DOB on or before 1 January 1900 is shown as blank. The escaped slashes stay
            ' literal whatever the culture's date separator is, so 5 March 2019 shows as
            ' 05/03/2019.
            If dr.IsNull("ChildDOB") = False AndAlso CDate(dr("ChildDOB")) > #1/1/1900# Then
                txtDOB.Text = CDate(dr("ChildDOB")).ToString("dd\/MM\/yyyy")
            Else
                txtDOB.Clear()
            End If


            If dr("ChildGender").ToString = "M" Then
                rdoMale.Checked = True
            Else
                rdoFemale.Checked = True
            End If

            txtWaitingListComments.Text = dr("WaitingListComments").ToString
            ' Cleared after the fields are filled, so a freshly shown row does not count as
            ' edited.
            formChanged = False
            Loading = False
        Else
            rdoFemale.Checked = True
        End If

        Me.dr = dr

    End Sub
    Private Sub dgChildren_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgChildren.RowValidating
        ' The prompt only runs when the user is moving within the grid itself with unsaved edits.
        If Me.formChanged _
        AndAlso dgChildren.ContainsFocus Then
            CancelRow = -1

            SaveRecord(True, e.RowIndex)

            If CancelRow >= 0 Then
                ' Cancelling validation keeps the selection on the edited row.
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub dgChildren_SelectionChanged(sender As Object, e As EventArgs) Handles dgChildren.SelectionChanged
        Dim dr As DataRow = Nothing

        ' Only rows bound to a DataRowView are loaded; with no selection the previous record stays
        ' in the fields.
        If dgChildren.SelectedRows.Count > 0 AndAlso TypeOf dgChildren.SelectedRows(0).DataBoundItem Is DataRowView Then
            dr = CType(dgChildren.SelectedRows(0).DataBoundItem, DataRowView).Row
        End If

        If dr IsNot Nothing Then SelectRow(dr)

    End Sub
    Private Sub btnAddNew_Click(sender As Object, e As EventArgs) Handles btnAddNew.Click
        ' Moves to the blank placeholder at position 0. Row validation first offers to save the
        ' current edits, then SelectRow clears the fields.
        bs1.MoveFirst()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        If dr IsNot Nothing Then
            ' Rows with a null ID, such as the blank placeholder, cannot be deleted.
            If dr.IsNull("ID") = False Then
                If MsgBox("Are you sure you want to delete " & dr("ChildFirstName") & " " & dr("ChildLastName") & "?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then
                    dr.Delete()

                    Dim dbcon2 As IDbConnection = gblDBConnector.GetDbConnection

                    ' NOW SAVE THE DATA TABLE TO THE DATABASE
                    Dim da2 As IDataAdapter = gblDBConnector.BuildDataAdapter(dbcon2, "select * from WaitingListPendingChildren", "PendingChildren")
                    da2.Update(ds)

                    SaveToDB()


                    ' Passing False refreshes the grid's values without rebuilding its columns.
                    bs1.ResetBindings(False)

                End If
            End If
        End If


    End Sub

    Private Sub txtCRN_TextChanged(sender As Object, e As EventArgs) Handles txtCRN.TextChanged
        Try
            lblCRNTick.Text = Chr(252)

            ' The label shows only when CRNCheck accepts the trimmed number.
            lblCRNTick.Visible = CRNCheck(Trim(txtCRN.Text))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Unexpected Error")
        End Try
    End Sub
    Private Sub txtDOB_TextChanged(sender As Object, e As EventArgs) Handles txtDOB.TextChanged
        Try

            Dim age As String = Nothing

            ' An age is worked out only for a non-empty, parseable date. A future date shows "Not
            ' born yet", and anything else leaves age Nothing, so Len is 0 and the label is
            ' hidden.
            If Len(Trim(txtDOB.Text)) > 0 AndAlso IsDate(txtDOB.Text) Then
                If CDate(txtDOB.Text) < Now Then
                    age = GetAge(CDate(txtDOB.Text), "YearMonthDay")
                Else
                    age = "Not born yet"
                End If
            End If
            If Len(age) > 0 Then
                lblChildsAge.Text = age
                lblChildsAge.Visible = True
            Else
                lblChildsAge.Text = Nothing
                lblChildsAge.Visible = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Unexpected Error")
        End Try
    End Sub


    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Protected Overrides Sub OnClosing(e As System.ComponentModel.CancelEventArgs)

        ' cancel closing	to prevent cmds from being disabled
        e.Cancel = True

        MyBase.OnClosing(e)

        Try
            If Me.formChanged Then

                CancelRow = -1

                SaveRecord(True, 0)

                ' SaveRecord was given row 0, so CancelRow becomes 0 only on Cancel or a failed
                ' save, and the form then stays open.
                If CancelRow <> 0 Then
                    e.Cancel = False
                End If

            Else
                e.Cancel = False
            End If

        Catch ex As Exception
            e.Cancel = False
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        If dgChildren.CurrentRow IsNot Nothing Then SaveRecord(False, dgChildren.CurrentRow.Index)

    End Sub


    Private Sub lnkAddFamily_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAddFamily.LinkClicked
        Dim selectedFamilyGUID As String

        Try
            frmWaitingListFamilies.Close()
            ' Clearing the default instance makes the next use create a new form, so the dialog
            ' opens fresh.
            frmWaitingListFamilies = Nothing
            frmWaitingListFamilies.StartPosition = FormStartPosition.CenterParent

            frmWaitingListFamilies.ShowDialog()

            Dim saveFormChanged As Boolean = formChanged

            ' The chosen family is kept by GUID, so rebuilding the list does not lose it. Index 0,
            ' the blank entry, is not kept.
            If cmbFamily.SelectedIndex > 0 Then selectedFamilyGUID = CStr(cmbFamily.SelectedValue)

            LoadFamilyDropDown()

            cmbFamily.SelectedValue = selectedFamilyGUID
            formChanged = saveFormChanged    ' restore formchanged setting after focus change

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtWaitingListComments_TextChanged(sender As Object, e As EventArgs) Handles txtWaitingListComments.TextChanged
        ' Marks the record as edited, which enables the save prompts in row validation and on
        ' closing.
        formChanged = True
    End Sub
End Class
