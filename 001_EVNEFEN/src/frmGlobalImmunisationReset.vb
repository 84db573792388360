Imports System.Data.OleDb
Imports Janus.Windows.GridEX
''' <summary>
''' Clears the immunisation records (Child_Immunisations) of the ticked children in one go, as the
''' Children screen's clear button does for one child. The rows turn green once reset.
''' </summary>
Public Class frmGlobalImmunisationReset

    ''' <summary>
    ''' The unbound grid is filled from one query. The Immunisations count comes from a correlated
    ''' subquery, so a child with no records still appears, with 0. Only children whose Visible flag
    ''' equals GetBool(True) are listed, by surname and then first name.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Dim ChildDt As DataTable = Vars.gblDBConnector.GetDataTable("Select Children.Surname, Children.FirstName, Children.ChildrenGUID, " &
                                                                  " (Select Count(*) From Child_Immunisations Where Child_Immunisations.ChildGuid = Children.ChildrenGUID) as Immunisations " &
                                                                  " From Children Where Children.Visible = " & Vars.gblDBConnector.GetBool(True) & " Order By Surname, FirstName")
        For Each ChildRow As DataRow In ChildDt.Rows
            ' AddItem appends a blank row, so the row just added is the last one, at RowCount - 1.
            ' It is filled between BeginEdit and EndEdit.
            GridEX1.AddItem()
            With GridEX1.GetRow(GridEX1.RowCount - 1)
                .BeginEdit()
                .Cells("Surname").Value = ChildRow("Surname").ToString
                .Cells("Firstname").Value = ChildRow("FirstName").ToString
                .Cells("Immunisations").Value = NumCheck(ChildRow("Immunisations"))
                ' The ChildsGuid cell holds the key that the reset's delete statement matches on.
                .Cells("ChildsGuid").Value = ChildRow("ChildrenGUID")
                .EndEdit()
            End With
        Next
        GridEX1.Refresh()
    End Sub

    ''' <summary>
    ''' The button caption doubles as the toggle state: while it reads "Select All", every row is
    ''' ticked and the caption becomes "Deselect All"; any other caption clears every tick and sets
    ''' it back to "Select All".
    ''' </summary>
    Private Sub butReset_Click(sender As Object, e As EventArgs) Handles butReset.Click
        ' Answering No leaves every record untouched.
        If MsgBox("This will remove all Immunisation Details for the selected Children", MsgBoxStyle.YesNo, "Are You Sure") = vbNo Then Exit Sub
        Dim ResetStyle As New GridEXFormatStyle()
        ' One parameterised command on one connection, opened once, serves every ticked row. The
        ' parameter list is cleared before each row, so the ? always binds just the current
        ' child's guid.
        Dim dbCommand As New OleDbCommand("Delete From Child_Immunisations Where ChildGuid = ?", New OleDbConnection(gblConnectionString))
        dbCommand.Connection.Open()
        For Each Row As GridEXRow In GridEX1.GetRows
            If Row.Cells("Selected").Value = True Then
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@ChildGuid", dbNullCheck(Row.Cells("ChildsGuid").Value))
                dbCommand.ExecuteNonQuery()
                ' Only the displayed count is set to 0; the grid is not reloaded from the
                ' database.
                Row.Cells("Immunisations").Text = "0"
                ResetStyle.BackColor = Color.Green
                ' The same style object is assigned to every row that is reset.
                GridEX1.GetRow(Row.Position).RowStyle = ResetStyle
                ' DoEvents lets the grid repaint after each child, so progress shows during a long
                ' run.
                Application.DoEvents()
            End If
        Next
        dbCommand.Connection.Dispose()
        dbCommand.Dispose()
    End Sub

    ''' <summary>
    ''' Same toggle as the other global screens: the caption decides whether every row is ticked or
    ''' cleared, and it then flips.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        Dim booSetting As Boolean = butSelectAll.Text = "Select All"
        For Each Row As GridEXRow In GridEX1.GetRows
            Row.BeginEdit()
            Row.Cells("Selected").Value = booSetting
            Row.EndEdit()
        Next
        butSelectAll.Text = If(booSetting, "Deselect All", "Select All")
    End Sub
End Class
