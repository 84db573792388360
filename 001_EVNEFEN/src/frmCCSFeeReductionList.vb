Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.DataFilters
Imports VALLANOR.CCS.Client.Entities.ReturnFeeReduction
Imports EVNEFEN.CCS

''' <summary>
''' The return fee reductions CCS holds for the service (or one enrolment), with the child of each
''' enrolment known here; the one selected can be cancelled, for the reason typed.
''' </summary>
Public Class frmCCSFeeReductionList

    Private Async Sub frmCCSFeeReductionList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The fee reductions are read from CCS as soon as the form opens.
        Await ListFeeReductions()
    End Sub

    Private Async Sub btnList_Click(sender As Object, e As EventArgs) Handles btnList.Click
        Await ListFeeReductions()
    End Sub

    ''' <summary>
    ''' The panels stay disabled until the Finally block, so neither listing nor cancelling can
    ''' start while the download is awaited.
    ''' </summary>
    Private Async Function ListFeeReductions() As Task
        Try
            pnTop.Enabled = False
            pnBottom.Enabled = False
            UseWaitCursor = True
            lblStatus.Text = "Reading the fee reductions from CCS..."
            ' The fee reductions come from CCS with a filter built by Create. The enrolment box is
            ' applied afterwards, on the downloaded list.
            Dim feeReductions As IEnumerable(Of ReturnFeeReduction) = Await Bootstrap.Container.Resolve(Of ReturnFeeReductionClient)().GetFeeReductionsAsync(ReturnFeeReductionFilter.Create())
            Dim enrolmentId As String = txtEnrolmentId.Text.Trim
            ' The match is exact, on the trimmed text. An empty box keeps every fee reduction.
            If enrolmentId <> "" Then feeReductions = feeReductions.Where(Function(f) f.EnrolmentId = enrolmentId)
            ' Local enrolments that have an id are read only to name the child. A fee reduction
            ' whose enrolment is not found here gets a blank name.
            Dim children = gblDBConnector.GetDataTable("Select e.enrolmentID, c.FirstName, c.Surname From CCSEnrolments As e Inner Join Children As c On e.childGuid = c.ChildrenGuid Where e.enrolmentID Is Not Null")

            Dim table As New DataTable
            table.Columns.Add("ReturnFeeReductionId")
            table.Columns.Add("EnrolmentId")
            table.Columns.Add("ChildName")
            table.Columns.Add("WeekStarting", GetType(Date))
            table.Columns.Add("TotalFeeReduction", GetType(Decimal))
            table.Columns.Add("AmountPassedOn", GetType(Decimal))
            table.Columns.Add("AmountNotPassedOn", GetType(Decimal))
            table.Columns.Add("Reason")
            ' The newest week comes first.
            For Each feeReduction In feeReductions.OrderByDescending(Function(f) f.SessionReportStartDate)
                ' Each fee reduction scans the local rows for its enrolment id, and the first
                ' match gives the name.
                Dim child = children.AsEnumerable().FirstOrDefault(Function(r) $"{r("enrolmentID")}" = feeReduction.EnrolmentId)
                table.Rows.Add(feeReduction.ReturnFeeReductionId, feeReduction.EnrolmentId, If(child Is Nothing, "", $"{child("Surname")}, {child("FirstName")}"),
                               feeReduction.SessionReportStartDate, feeReduction.TotalFeeReductionAmount, feeReduction.AmountPassedOn, feeReduction.AmountNotPassedOn, feeReduction.Reason)
            Next
            ' Binding a new table replaces the earlier list, including any row that was selected.
            grdFeeReductions.DataSource = table
            lblStatus.Text = $"{table.Rows.Count} fee reduction(s)."
        Catch ex As Exception
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            pnBottom.Enabled = True
            UseWaitCursor = False
        End Try
    End Function

    Private Async Sub btnCancelFeeReduction_Click(sender As Object, e As EventArgs) Handles btnCancelFeeReduction.Click
        If grdFeeReductions.CurrentRow Is Nothing Then
            Me.ShowErrorMessage("Select the fee reduction to cancel.", "Unsuccessful")
            Exit Sub
        End If
        ' CCS needs a reason for the cancellation, so an empty or blank reason stops the
        ' cancellation before anything is sent.
        If txtCancelReason.Text.Trim = "" Then
            Me.ShowErrorMessage("Type the reason for the cancellation.", "Unsuccessful")
            Exit Sub
        End If
        ' The id is read from the bound row, not from a grid cell, so it is still the right one
        ' after the grid is sorted.
        Dim feeReductionId As String = $"{DirectCast(grdFeeReductions.CurrentRow.DataBoundItem, DataRowView)("ReturnFeeReductionId")}"
        If Me.ShowConfirm($"Cancel the return fee reduction {feeReductionId}?", "Confirmation") <> DialogResult.Yes Then Exit Sub
        Try
            pnTop.Enabled = False
            pnBottom.Enabled = False
            Dim response = Await Bootstrap.Container.Resolve(Of ReturnFeeReductionClient)().CancelAsync(feeReductionId, txtCancelReason.Text.Trim)
            ' The response shows its own message, whether the cancellation succeeded or failed.
            response.ShowMessage()
            If response.Success Then
                ' The reason is cleared only on success, so it cannot be reused by mistake for
                ' another cancellation. The list is then read again to show what CCS now holds.
                txtCancelReason.Text = ""
                Await ListFeeReductions()
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            pnBottom.Enabled = True
        End Try
    End Sub
End Class
