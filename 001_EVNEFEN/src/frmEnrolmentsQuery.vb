''' <summary>
''' Queries CCMS for the enrolments of a CCB approval (or one enrolment by its ID) and lists what
''' the government holds for each: child, type, status, dates and CCB details.
''' </summary>
Public Class frmEnrolmentsQuery

    Private Sub frmEnrolmentsQuery_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The approval IDs of all seven care types are offered, and blank ones are skipped.
        For Each approvalID In {clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDBSC, clsCentreDetails.ServiceCCBApprovalIDASC,
                                clsCentreDetails.ServiceCCBApprovalIDVAC, clsCentreDetails.ServiceCCBApprovalIDFDC, clsCentreDetails.ServiceCCBApprovalIDOCC,
                                clsCentreDetails.ServiceCCBApprovalIDPS}
            If Trim(approvalID) <> "" Then cmbApproval.Items.Add(approvalID)
        Next
        ' The form starts on whichever approval ID GetAnyApprovalID returns.
        cmbApproval.Text = clsCentreDetails.GetAnyApprovalID()
        ' Queries go out through the web service, so the button is hidden whenever CCMS is
        ' deactivated for the centre.
        butQuery.Visible = Not clsCentreDetails.DeactivateCCMS
    End Sub

    Private Sub butQuery_Click(sender As Object, e As EventArgs) Handles butQuery.Click
        If Trim(cmbApproval.Text) = "" Then
            MsgBox("Please select a CCB Approval ID", MsgBoxStyle.OkOnly, "CCB Approval")
            Exit Sub
        End If

        ' Every column is a plain string column, and dates are stored already formatted.
        Dim table As New DataTable("Enrolments")
        For Each column In {"FaCSIAEnrolmentID", "ChildFirstName", "ChildLastName", "ChildCRN", "Type", "ServiceType", "Status", "StartDate", "EndDate",
                            "ParentGuardianCRN", "CCBPercentage", "CCBEligibleHours", "YTDAbsences"}
            table.Columns.Add(column)
        Next

        Dim service As New CCMSEnrolmentInterface.FaCSIAEnrolmentInterface
        ' SetWebServiceFields sets up the proxy before any call is made.
        SetWebServiceFields(service)
        Dim input As New CCMSEnrolmentInterface.QueryEnrolments_Input
        ' One transaction ID covers every page of this query.
        input.TransactionId = Guid.NewGuid().ToString()
        input.SourceSystemCode = gblSourceSystemCode
        input.CCBApprovalId = Trim(cmbApproval.Text)
        ' With an enrolment ID the query is narrowed to that enrolment; otherwise the whole
        ' approval is listed.
        If Trim(txtEnrolmentID.Text) <> "" Then input.FACSIAEnrolmentId = Trim(txtEnrolmentID.Text)
        ' Pages are requested 50 at a time, with the size sent as text.
        input.PageSize = "050"

        Cursor = Cursors.WaitCursor
        Try
            Dim pageNumber As Integer = 0
            Dim lastPage As Boolean = False
            ' Pages are read as 1, 2, 3 and so on until CCMS marks one as the last.
            Do Until lastPage
                pageNumber += 1
                input.PageNumber = CStr(pageNumber)
                Dim output As CCMSEnrolmentInterface.QueryEnrolments_Output = service.QueryEnrolments(input)
                ' Any return message other than OK is shown and stops paging, but rows from
                ' earlier pages are kept.
                If output.ReturnMessage <> "OK" Then
                    MsgBox(output.ReturnMessage, MsgBoxStyle.OkOnly, "Return Message From CCMS")
                    Exit Do
                End If
                ' Only the exact text "true" ends paging.
                lastPage = output.LastPage = "true"
                ' A page with no list still counts, and paging moves on unless that page was the
                ' last.
                If output.ListOfEnrolments Is Nothing Then Continue Do
                For Each enrolment In output.ListOfEnrolments
                    ' Start dates are written as dd/MM/yyyy. An end date is written only when CCMS
                    ' marks it as specified; otherwise the cell is left blank.
                    table.Rows.Add(enrolment.FaCSIAEnrolmentId, enrolment.ChildFirstName, enrolment.ChildLastName, enrolment.ChildCRN, enrolment.Type,
                                   enrolment.ServiceType, enrolment.Status, enrolment.StartDate.ToString("dd/MM/yyyy"),
                                   If(enrolment.EndDateSpecified, enrolment.EndDate.ToString("dd/MM/yyyy"), ""), enrolment.ParentGuardianCRN,
                                   enrolment.CCBPercentage, enrolment.CCBEligibleHours, enrolment.YTDAbsences)
                Next
            Loop
        Catch ex As Exception
            ' A failed call is reported, but the rows already gathered are still shown below.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CCMS System Not Available")
        Finally
            Cursor = Cursors.Default
        End Try

        dgvEnrolments.DataSource = table
        lblStatus.Text = table.Rows.Count & " enrolment(s) found"
    End Sub

End Class
