''' <summary>
''' The child and guardian listing: each current child with the guardian's and partner's names and
''' phone numbers and the family e-mail, shown in the grid and printed as a list.
''' </summary>
Public Class frmChildrenAndGuardian
    Private dtChildren As DataTable

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        dtChildren = gblDBConnector.GetDataTable(" Select Children.Surname & '  ' & Children.FirstName AS ChildsName, Children.DOB, " &
                                                 " Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS GuardiansName, Families.GuardiansHomePhone, Families.GuardiansMobilePhone, " &
                                                 " Families.PartnersFirstName & ' ' & Families.PartnersSurname AS PartnersName, Families.PartnersHomePhone, Families.PartnersMobilePhone, Families.EMail " &
                                                 " From Children INNER JOIN Families ON Children.FamilyGuid = Families.FamilyGuid " &
                                                 " Where Children.Visible = -1 Order By Children.Surname, Children.FirstName")
        dtChildren.TableName = "ChildAndGuardian"
        dgvChildren.DataSource = dtChildren
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim rpt As New crtSelectedList
        rpt.SetDataSource(dtChildren)
        rpt.DataDefinition.FormulaFields("ReportHeading").Text = "'Child And Guardian Listing'"
        Dim viewer As New frmReportsViewer(rpt, "Child And Guardian Listing")
        viewer.ShowDialog()
        viewer.Dispose()
    End Sub
End Class
