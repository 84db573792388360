''' <summary>
''' Rebuilds the weekly account summaries (AccountSummary) of one child from its transactions, for
''' each week of a range, after removing duplicated summary rows.
''' </summary>
Public Class frmResummariseChildAccount

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        cmbChild.DisplayMember = "ChildName"
        cmbChild.ValueMember = "ChildrenGuid"
        ' Only visible children are listed. FamilyGuid is part of the source because
        ' SummariseAccount needs it along with the child's GUID.
        cmbChild.DataSource = gblDBConnector.GetDataTable("Select ChildrenGuid, FamilyGuid, Surname + ', ' + FirstName as ChildName From Children Where Visible = True Order By Surname, FirstName")
        ' By default the range covers the four weeks before the centre's current week, up to the
        ' current week.
        txtFromWeek.Text = clsYearWeekDates.AddToYW(clsCentreDetails.CentreYearWeek, -4)
        txtToWeek.Text = clsCentreDetails.CentreYearWeek
    End Sub

    Private Sub btnResummarise_Click(sender As Object, e As EventArgs) Handles btnResummarise.Click
        ' SelectedItem is a DataRowView while the combo is bound. When no child is chosen it is
        ' Nothing, and the click does nothing.
        Dim row = TryCast(cmbChild.SelectedItem, DataRowView)
        If row Is Nothing Then Exit Sub
        Dim fromWeek = Trim(txtFromWeek.Text), toWeek = Trim(txtToWeek.Text)
        ' The weeks are compared as text, so a range whose end sorts before its start is refused
        ' along with invalid week numbers.
        If Not clsYearWeekDates.ValidateYearWeek({fromWeek, toWeek}) OrElse toWeek < fromWeek Then
            MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            Exit Sub
        End If
        Dim childGuid = $"{row("ChildrenGuid")}", familyGuid = $"{row("FamilyGuid")}"
        Dim generator As New AccountFeeGenerator
        Try
            UseWaitCursor = True
            ' Duplicated summary rows are removed first, before any week is rebuilt.
            generator.DeleteDublicatedAccountSummary(childGuid)
            ' Only the weeks that hold transactions or a summary are rebuilt.
            Dim weeks As New SortedSet(Of String)
            ' The SortedSet merges the weeks from both tables. A week found in both is rebuilt
            ' once, and the weeks are rebuilt in ascending text order.
            For Each table In {"AccountTransactions", "AccountSummary"}
                Using da As New OleDb.OleDbDataAdapter($"Select Distinct YearWeek From {table} Where ChildGuid = ? And YearWeek Between ? And ?", gblConnectionString)
                    da.SelectCommand.Parameters.AddWithValue("@ChildGuid", childGuid)
                    da.SelectCommand.Parameters.AddWithValue("@FromWeek", fromWeek)
                    da.SelectCommand.Parameters.AddWithValue("@ToWeek", toWeek)
                    Dim dt As New DataTable
                    da.Fill(dt)
                    For Each week As DataRow In dt.Rows
                        weeks.Add($"{week("YearWeek")}")
                    Next
                End Using
            Next
            Dim count = 0
            For Each yw In weeks
                lblStatus.Text = "Resummarising week " & yw
                ' DoEvents repaints the status label before each week's rebuild starts.
                Application.DoEvents()
                generator.SummariseAccount(childGuid, familyGuid, yw)
                count += 1
            Next
            lblStatus.Text = $"{count} weeks resummarised for {row("ChildName")}"
        Catch ex As Exception
            ' An exception stops the remaining weeks. The weeks already rebuilt stay rebuilt.
            ShowErrorMessage(Me, ex, "Unsuccessful")
        Finally
            ' The Finally block clears the wait cursor on success and on failure alike.
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
