Imports System.Data.OleDb

''' <summary>
''' Prints the government details of the CCMS enrolments (type, status, dates, CRNs and CCB
''' entitlement), for one CCB approval and status or all of them.
''' </summary>
Public Class frmCCMSEnrollments

    ''' <summary>
    ''' Both lists start on All; the approvals offer each non-blank approval ID of the centre (IHC
    ''' and NAN IDs are not among them) and the statuses each distinct one recorded.
    ''' </summary>
    Private Sub frmCCMSEnrollments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbApproval.Items.Add("All")
        For Each approvalID In {clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDBSC, clsCentreDetails.ServiceCCBApprovalIDASC,
                                clsCentreDetails.ServiceCCBApprovalIDVAC, clsCentreDetails.ServiceCCBApprovalIDFDC, clsCentreDetails.ServiceCCBApprovalIDOCC,
                                clsCentreDetails.ServiceCCBApprovalIDPS}
            If Trim(approvalID) <> "" Then cmbApproval.Items.Add(approvalID)
        Next
        cmbApproval.SelectedIndex = 0
        cmbEnrolmentStatus.Items.Add("All")
        ' Statuses come from the enrolments held, so only statuses that already occur can be
        ' picked.
        For Each row As DataRow In gblDBConnector.GetDataTable("Select Distinct Status From CCMSEnrolments Where Status Is Not Null Order By Status").Rows
            cmbEnrolmentStatus.Items.Add(row("Status").ToString)
        Next
        cmbEnrolmentStatus.SelectedIndex = 0
    End Sub

    ''' <summary>The report's SELECT (children still visible), its order, and the report class.</summary>
    Protected Overridable Function ReportSql() As String
        Return "SELECT Children.Surname & ' ' & Children.FirstName AS ChildFullName, CCMSEnrolments.FaCSIAEnrolmentID, CCMSEnrolments.CCBApprovalID, " &
               "CCMSEnrolments.Type, CCMSEnrolments.ServiceType, CCMSEnrolments.Status, CCMSEnrolments.StartDate, CCMSEnrolments.EndDate, " &
               "CCMSEnrolments.ChildCRN, CCMSEnrolments.ChildDateOfBirth, CCMSEnrolments.ParentGuardianCRN, " &
               "CCMSEnrolments.ParentGuardianFirstName & ' ' & CCMSEnrolments.ParentGuardianLastName AS ParentGuardianName, " &
               "CCMSEnrolments.CCBPercentage, CCMSEnrolments.CCBEligibleHours, CCMSEnrolments.YTDAbsences " &
               "FROM CCMSEnrolments INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID WHERE Children.Visible = " & gblDBConnector.GetBool(True)
    End Function

    ''' <summary>
    ''' Appended after any filters so that ORDER BY stays last in the SQL; a subclass can change the
    ''' sort.
    ''' </summary>
    Protected Overridable Function ReportOrder() As String
        Return " ORDER BY Children.Surname, Children.FirstName, CCMSEnrolments.StartDate"
    End Function

    ''' <summary>
    ''' Lets a subclass use another Crystal report fed by the same DataSet and the same three
    ''' formula fields.
    ''' </summary>
    Protected Overridable Function NewReport() As CrystalDecisions.CrystalReports.Engine.ReportClass
        Return New crtCCMSEnrolments
    End Function

    ''' <summary>
    ''' Builds the query in order: the overridable SELECT, one AND per filter not set to All with
    ''' its parameter added in the same order as its ? placeholder (OleDb binds by position), then
    ''' the order clause.
    ''' </summary>
    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnReport.Click
        ' The table goes into the DataSet under the name CCMSEnrolments, which is the set the
        ' report is given.
        Dim table As New DataTable("CCMSEnrolments")
        Using da As New OleDbDataAdapter(ReportSql(), gblConnectionString)
            If cmbApproval.Text <> "All" Then
                da.SelectCommand.CommandText &= " AND CCMSEnrolments.CCBApprovalID = ?"
                da.SelectCommand.Parameters.AddWithValue("@CCBApprovalID", cmbApproval.Text)
            End If
            If cmbEnrolmentStatus.Text <> "All" Then
                da.SelectCommand.CommandText &= " AND CCMSEnrolments.Status = ?"
                da.SelectCommand.Parameters.AddWithValue("@Status", cmbEnrolmentStatus.Text)
            End If
            da.SelectCommand.CommandText &= ReportOrder()
            da.Fill(table)
        End Using
        Dim ds As New DataSet
        ds.Tables.Add(table)

        Dim rpt = NewReport()
        rpt.SetDataSource(ds)
        ' Formula text is a Crystal string literal, so the centre name is wrapped in single quotes
        ' with any quote inside doubled; Kids' Place becomes 'Kids'' Place'.
        rpt.DataDefinition.FormulaFields.Item("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        ' TypeOfCare and Status print the filters chosen, All included.
        rpt.DataDefinition.FormulaFields.Item("TypeOfCare").Text = "'" & cmbApproval.Text & "'"
        rpt.DataDefinition.FormulaFields.Item("Status").Text = "'" & cmbEnrolmentStatus.Text & "'"

        ' Shown modeless under the form's own caption, which the contact-details subclass replaces
        ' in its constructor.
        Dim vFrm As New frmReportsViewer(rpt, Text)
        vFrm.Show()
    End Sub

End Class
