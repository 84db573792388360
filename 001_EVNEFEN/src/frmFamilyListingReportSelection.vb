''' <summary>
''' Lists the families with their e-mail addresses; the ticked ones are printed as a list.
''' </summary>
Public Class frmFamilyListingReportSelection
    ''' <summary>
    ''' Shared by load, select-all and print. It holds the query rows plus a Selected column that
    ''' the grid's tick boxes edit.
    ''' </summary>
    Private dtFamilies As DataTable

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        dtFamilies = gblDBConnector.GetDataTable("Select Families.GuardiansSurname & '  ' & Families.GuardiansFirstName as GuardiansName, Families.EMail, Families.Email2, Families.FamilyGuid " &
                                                 " From Families Where Families.Visible = " & gblDBConnector.GetBool(True) & " Order By Families.GuardiansSurname, Families.GuardiansFirstName")
        dtFamilies.TableName = "Families"
        ' DefaultValue is set after the column is added, so rows already loaded get DBNull. The
        ' loop sets them to False so the filter in print sees a value.
        dtFamilies.Columns.Add("Selected", GetType(Boolean)).DefaultValue = False
        For Each row As DataRow In dtFamilies.Rows
            row("Selected") = False
        Next
        dgvFamilies.DataSource = dtFamilies
    End Sub

    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        Dim setting As Boolean = btnSelectAll.Text = "Select All"
        For Each row As DataRow In dtFamilies.Rows
            row("Selected") = setting
        Next
        btnSelectAll.Text = If(setting, "Deselect All", "Select All")
    End Sub

    Private Sub btnPrintSelected_Click(sender As Object, e As EventArgs) Handles btnPrintSelected.Click
        ' Commits a tick box still being edited in the grid, so its value is in dtFamilies before
        ' the filter runs.
        dgvFamilies.EndEdit()
        ' Only ticked rows are kept, sorted by guardian name. ToTable hands the report a separate
        ' copy of them.
        Dim view As New DataView(dtFamilies, "Selected = True", "GuardiansName", DataViewRowState.CurrentRows)
        If view.Count = 0 Then
            MsgBox("No Selection Made")
            Exit Sub
        End If
        Dim rpt As New crtSelectedList
        rpt.SetDataSource(view.ToTable())
        rpt.DataDefinition.FormulaFields("ReportHeading").Text = "'Family E-mail List'"
        Dim viewer As New frmReportsViewer(rpt, "Family E-mail List")
        ' Show is not modal, so this form stays usable while the report is open.
        viewer.Show()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
