''' <summary>
''' Prints the payments CCMS made for the IS case claims of a CCB approval and week.
''' </summary>
Public Class frmISSReportSelection

    Private Sub frmISSReportSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each non-blank CCB approval ID of the centre is listed in this order, and the first one
        ' is preselected.
        For Each approvalID In {clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDBSC, clsCentreDetails.ServiceCCBApprovalIDASC,
                                clsCentreDetails.ServiceCCBApprovalIDVAC, clsCentreDetails.ServiceCCBApprovalIDFDC, clsCentreDetails.ServiceCCBApprovalIDOCC,
                                clsCentreDetails.ServiceCCBApprovalIDPS}
            If Trim(approvalID) <> "" Then cmbApproval.Items.Add(approvalID)
        Next
        If cmbApproval.Items.Count > 0 Then cmbApproval.SelectedIndex = 0
        ' The default year-week is the one holding the date seven days back, which is the previous
        ' week.
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
        btnReport.Visible = Not clsCentreDetails.DeactivateCCMS
    End Sub

    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged
        If clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            ' The label shows the week as its Monday through Monday plus 6 days, or stays blank
            ' while the text isn't a valid year-week.
            lblDates.Text = GetMondayDateFromYW(txtYearWeek.Text).ToString("dd/MM/yyyy") & " - " & GetMondayDateFromYW(txtYearWeek.Text).AddDays(6).ToString("dd/MM/yyyy")
        Else
            lblDates.Text = ""
        End If
    End Sub

    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnReport.Click
        If cmbApproval.Text = "" OrElse Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            MsgBox("Please select the CCB Approval and a valid Year Week", MsgBoxStyle.OkOnly, "ISS Case Payments")
            Exit Sub
        End If
        Dim message As String = ""
        Dim payments As DataTable
        Cursor = Cursors.WaitCursor
        Try
            ' CCMS is asked about the week's last day (Monday plus 6). Any exception is shown as
            ' CCMS being unavailable and nothing is printed.
            payments = GetISSClaimPayments(cmbApproval.Text, message, GetMondayDateFromYW(txtYearWeek.Text).AddDays(6))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CCMS System Not Available")
            Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try
        ' A non-empty message returned by CCMS also stops the report.
        If message <> "" Then
            MsgBox(message, MsgBoxStyle.OkOnly, "Return Message From CCMS")
            Exit Sub
        End If
        Dim ds As New DataSet
        ds.Tables.Add(payments)

        Dim rpt As New crtISSCasePayments
        rpt.SetDataSource(ds)
        ' Formula text must be a Crystal string literal, so each value is wrapped in single quotes
        ' and quotes in the centre name are doubled.
        rpt.DataDefinition.FormulaFields.Item("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        rpt.DataDefinition.FormulaFields.Item("WeekNumber").Text = "'" & txtYearWeek.Text & "   (" & lblDates.Text & ")'"
        rpt.DataDefinition.FormulaFields.Item("TypeOfCare").Text = "'" & cmbApproval.Text & "'"

        ' The viewer is shown modelessly, so this form stays usable.
        Dim vFrm As New frmReportsViewer(rpt, "ISS Case Payments")
        vFrm.Show()
    End Sub

End Class
