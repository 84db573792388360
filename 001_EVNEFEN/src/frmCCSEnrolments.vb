Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants

''' <summary>
''' Lists the children's CCS enrolments. Each one opens in the enrolment arrangement form, where it
''' is edited and submitted; a new one starts there for the chosen child. The service's enrolments
''' can also be downloaded from CCS into CCSEnrolments.
''' </summary>
Public Class frmCCSEnrolments

    Private Sub frmCCSEnrolments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboChildren.DisplayMember = "ChildName"
        cboChildren.ValueMember = "ChildrenGuid"
        cboChildren.DataSource = gblDBConnector.GetDataTable("Select ChildrenGuid, Surname + ', ' + FirstName as ChildName From Children Where Visible = True Order By Surname, FirstName")
        LoadEnrolments()
    End Sub

    ''' <summary>
    ''' Inactive enrolments are listed only when Show Inactive is ticked.
    ''' </summary>
    Private Sub LoadEnrolments()
        Dim dt = gblDBConnector.GetDataTable("Select c.Surname + ', ' + c.FirstName as ChildName, e.enrolmentID, e.arrangementType, e.arrangementStartDate,
                                                     e.arrangementEndDate, e.latestStatus, e.occurrenceNumber, e.IsInactiveInKm, e.EnrolmentGuid, e.childGuid
                                              From CCSEnrolments as e Inner Join Children as c On e.childGuid = c.ChildrenGuid
                                              Where c.Visible = True" & If(chkShowInactive.Checked, "", " And (e.IsInactiveInKm Is Null Or e.IsInactiveInKm = False)") & "
                                              Order By c.Surname, c.FirstName, e.arrangementStartDate")
        dt.Columns.Add("Status", GetType(String))
        For Each row As DataRow In dt.Rows
            row("Status") = CCSConstants.EnrolmentStatuses.All.GetOrDefault($"{row("latestStatus")}", $"{row("latestStatus")}")
        Next
        dt.AcceptChanges()
        grdEnrolments.DataSource = dt
    End Sub

    ''' <summary>
    ''' The arrangement opens beside the list (an MDI child when the list is one), and the list
    ''' reloads when it closes.
    ''' </summary>
    Private Sub OpenEnrolment(childGuid As String, enrolmentGuid As String)
        Dim frm As New frmCCSEnrolmentArrangement(childGuid, enrolmentGuid) With {.MdiParent = MdiParent}
        AddHandler frm.FormClosed, Sub() LoadEnrolments()
        frm.Show()
    End Sub

    Private Sub OpenSelectedEnrolment()
        Dim row = grdEnrolments.GetRow()
        If row Is Nothing OrElse row.RowType <> Janus.Windows.GridEX.RowType.Record Then Exit Sub
        Dim view = DirectCast(row.DataRow, DataRowView)
        OpenEnrolment($"{view("childGuid")}", $"{view("EnrolmentGuid")}")
    End Sub

    Private Sub btnNewEnrolment_Click(sender As Object, e As EventArgs) Handles btnNewEnrolment.Click
        If cboChildren.SelectedIndex = -1 Then
            Me.ShowErrorMessage("Select the child first.", "Unsuccessful")
            Exit Sub
        End If
        OpenEnrolment($"{cboChildren.SelectedValue}", Nothing)
    End Sub

    Private Sub btnOpenEnrolment_Click(sender As Object, e As EventArgs) Handles btnOpenEnrolment.Click
        OpenSelectedEnrolment()
    End Sub

    Private Sub grdEnrolments_RowDoubleClick(sender As Object, e As Janus.Windows.GridEX.RowActionEventArgs) Handles grdEnrolments.RowDoubleClick
        OpenSelectedEnrolment()
    End Sub

    Private Sub chkShowInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowInactive.CheckedChanged
        LoadEnrolments()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        LoadEnrolments()
    End Sub

    ''' <summary>
    ''' Writes every enrolment CCS holds for the service into CCSEnrolments; those whose child is
    ''' not found here are listed to the user instead.
    ''' </summary>
    Private Async Sub btnDownloadEnrolments_Click(sender As Object, e As EventArgs) Handles btnDownloadEnrolments.Click
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            lblStatus.Text = "Downloading the enrolments from CCS..."
            Dim enrolments = Await Bootstrap.Container.Resolve(Of EnrolmentsClient)().GetEnrolmentsAsync()
            Dim result = clsAccountGenerator.SynchronizeEnrolmentsWithCCS(enrolments.ToList(),
                Sub(message)
                    lblStatus.Text = message
                    Application.DoEvents()
                End Sub)
            lblStatus.Text = $"{result.EnrolmentsUpdated} enrolment(s) updated."
            If result.EnrolmentsMismatched.Count > 0 Then
                MessageBox.Show("These enrolments have no matching child:" & Environment.NewLine &
                                String.Join(Environment.NewLine, result.EnrolmentsMismatched.Select(Function(en) $"{en.EnrolmentId} - {en.ChildLastName}, {en.ChildFirstName} (CRN {en.ChildCrn})")),
                                "Enrolments Not Matched", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            LoadEnrolments()
        Catch ex As Exception
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub
End Class
