Imports System.Data.OleDb

''' <summary>
''' Prints the contact details of the families of the CCMS enrolments (guardian and partner
''' names, address, phones and e-mail), for one CCB approval and status or all of them.
''' </summary>
Public Class frmCCMSEnrolmentsContactDet

    Private Sub frmCCMSEnrolmentsContactDet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbApproval.Items.Add("All")
        For Each approvalID In {clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDBSC, clsCentreDetails.ServiceCCBApprovalIDASC,
                                clsCentreDetails.ServiceCCBApprovalIDVAC, clsCentreDetails.ServiceCCBApprovalIDFDC, clsCentreDetails.ServiceCCBApprovalIDOCC,
                                clsCentreDetails.ServiceCCBApprovalIDPS}
            If Trim(approvalID) <> "" Then cmbApproval.Items.Add(approvalID)
        Next
        cmbApproval.SelectedIndex = 0
        cmbEnrolmentStatus.Items.Add("All")
        For Each row As DataRow In gblDBConnector.GetDataTable("Select Distinct Status From CCMSEnrolments Where Status Is Not Null Order By Status").Rows
            cmbEnrolmentStatus.Items.Add(row("Status").ToString)
        Next
        cmbEnrolmentStatus.SelectedIndex = 0
    End Sub

    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnReport.Click
        Dim sql As String = "SELECT Children.Surname & ' ' & Children.FirstName AS ChildFullName, CCMSEnrolments.FaCSIAEnrolmentID, CCMSEnrolments.CCBApprovalID, " &
                            "CCMSEnrolments.Status, CCMSEnrolments.StartDate, " &
                            "Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS GuardianName, Families.GuardiansStreet, " &
                            "Families.GuardiansHomePhone, Families.GuardiansMobilePhone, Families.EMail, " &
                            "Families.PartnersFirstName & ' ' & Families.PartnersSurname AS PartnerName, Families.PartnersMobilePhone " &
                            "FROM (CCMSEnrolments INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID) INNER JOIN Families ON Children.FamilyID = Families.ID " &
                            "WHERE Children.Visible = " & gblDBConnector.GetBool(True)
        Dim table As New DataTable("CCMSEnrolments")
        Using da As New OleDbDataAdapter(sql, gblConnectionString)
            If cmbApproval.Text <> "All" Then
                da.SelectCommand.CommandText &= " AND CCMSEnrolments.CCBApprovalID = ?"
                da.SelectCommand.Parameters.AddWithValue("@CCBApprovalID", cmbApproval.Text)
            End If
            If cmbEnrolmentStatus.Text <> "All" Then
                da.SelectCommand.CommandText &= " AND CCMSEnrolments.Status = ?"
                da.SelectCommand.Parameters.AddWithValue("@Status", cmbEnrolmentStatus.Text)
            End If
            da.SelectCommand.CommandText &= " ORDER BY Children.Surname, Children.FirstName"
            da.Fill(table)
        End Using
        Dim ds As New DataSet
        ds.Tables.Add(table)

        Dim rpt As New crtCCMSEnrolmentsContactDet
        rpt.SetDataSource(ds)
        rpt.DataDefinition.FormulaFields.Item("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        rpt.DataDefinition.FormulaFields.Item("TypeOfCare").Text = "'" & cmbApproval.Text & "'"
        rpt.DataDefinition.FormulaFields.Item("Status").Text = "'" & cmbEnrolmentStatus.Text & "'"

        Dim vFrm As New frmReportsViewer(rpt, "CCMS Enrolments - Contact Details")
        vFrm.Show()
    End Sub

End Class
