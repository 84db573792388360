''' <summary>
''' The family BPay list: each current family with its BPay reference number, shown in the grid
''' and printed as a list.
''' </summary>
Public Class frmBPayList
    Private dtFamilies As DataTable

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        dtFamilies = gblDBConnector.GetDataTable("Select Families.GuardiansSurname & '  ' & Families.GuardiansFirstName AS GuardiansName, Families.BPayReferenceNumber " &
                                                 " From Families Where Families.Visible = -1 Order By Families.GuardiansSurname, Families.GuardiansFirstName")
        dtFamilies.TableName = "FamilyBPayList"
        dgvFamilies.DataSource = dtFamilies
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim rpt As New crtSelectedList
        rpt.SetDataSource(dtFamilies)
        rpt.DataDefinition.FormulaFields("ReportHeading").Text = "'Family BPay List'"
        Dim viewer As New frmReportsViewer(rpt, "Family BPay List")
        viewer.ShowDialog()
        viewer.Dispose()
    End Sub
End Class
