Imports System.Data.OleDb
Imports Janus.Windows.GridEX
''' <summary>
''' Lists visible children and sends ticked ones to the recycle bin by hiding them. A child with an
''' active CCS enrolment is kept and its row turns red.
''' </summary>
Public Class frmGlobalDeleteChildren

    ''' <summary>
    ''' Holds the Children table that the unbound grid is filled from row by row.
    ''' </summary>
    Private childrenDs As DataSet

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Dim ChildDt As DataTable

        childrenDs = New DataSet()

        ' Only visible children are listed.
        ChildDt = Vars.gblDBConnector.GetDataTable("Select Surname, FirstName, DOB, ID, ChildrenGUID, FamilyGuid from Children Where Visible = " &
                                                   Vars.gblDBConnector.GetBool(True) & " order by Surname, Firstname")
        ChildDt.TableName = "Children"
        childrenDs.Tables.Add(ChildDt)

        For Each ChildRow As DataRow In childrenDs.Tables("Children").Rows
            ' AddItem appends a blank row, and GetRow(RowCount - 1) fetches that new row to fill
            ' it.
            GridEX1.AddItem()
            With GridEX1.GetRow(GridEX1.RowCount - 1)
                .BeginEdit()
                .Cells("Firstname").Value = ChildRow("Firstname").ToString
                .Cells("Surname").Value = ChildRow("Surname").ToString
                ' The age is filled only when the DOB converts to a date later than Date's default
                ' value; otherwise the cell stays blank.
                If DateCheck(ChildRow("DOB")) > #12:00:00 AM# Then .Cells("ChildsAge").Value = GetAge(ChildRow("DOB"), "YearMonthDay")
                .Cells("ChildsID").Value = ChildRow("ID")
                .Cells("ChildsGuid").Value = ChildRow("ChildrenGUID")
                .Cells("FamilyGuid").Value = ChildRow("FamilyGuid")
                .EndEdit()
            End With
        Next
        GridEX1.Refresh()
    End Sub

    Private Sub butDelete_Click(sender As Object, e As EventArgs) Handles butDelete.Click
        ' Answering No leaves every child unchanged.
        If MsgBox("This will delete all selected Children", MsgBoxStyle.YesNo, "Are You Sure") = vbNo Then Exit Sub

        Dim DeletedStyle As New GridEXFormatStyle()
        Dim ChildDeletedStyle As New GridEXFormatStyle()
        Dim ChildGuid As String
        ' One open connection and one command serve every ticked row; the parameters are cleared
        ' before each use.
        Dim dbCommand As New OleDbCommand("", New OleDbConnection(gblConnectionString))
        dbCommand.Connection.Open()
        dbCommand.CommandType = CommandType.Text

        For Each Row As GridEXRow In GridEX1.GetRows
            ' Only ticked rows are processed.
            If Row.Cells("Selected").Value = True Then
                ChildGuid = dbNullCheck(Row.Cells("ChildsGuid").Value)
                ' A child with an active CCS enrolment is not hidden.
                If clsRubishBinRoutines.CheckForChildrenWithActiveCCSEnrolments("", ChildGuid) = False Then
                    ' The child is hidden rather than deleted, which removes it from every list
                    ' filtered on Visible.
                    dbCommand.CommandText = "Update Children Set Visible = " & Vars.gblDBConnector.GetBool(False) & " Where ChildrenGuid = ?"
                    dbCommand.Parameters.Clear()
                    ' A Nothing guid is sent as "".
                    dbCommand.Parameters.AddWithValue("@ChildrenGuid", If(ChildGuid, ""))
                    dbCommand.ExecuteNonQuery()
                    Application.DoEvents()
                    ' All hidden rows share this one style object.
                    ChildDeletedStyle.BackColor = Color.Green
                    GridEX1.GetRow(Row.Position).RowStyle = ChildDeletedStyle
                Else
                    DeletedStyle.BackColor = Color.Red
                    GridEX1.GetRow(Row.Position).RowStyle = DeletedStyle
                    ' The age cell is overwritten to show why the row was kept.
                    Row.Cells("ChildsAge").Text = "   Active Enrolment"
                    Application.DoEvents()
                End If
            End If
        Next
        ' The connection is closed by hand after the loop because it is not in a Using block.
        dbCommand.Connection.Dispose()
        dbCommand.Dispose()
    End Sub

    ''' <summary>
    ''' "Select All" ticks every row and any other label unticks them all, then the label flips.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        ' True when the label reads "Select All".
        Dim booSetting As Boolean = butSelectAll.Text = "Select All"
        For Each Row As GridEXRow In GridEX1.GetRows
            Row.BeginEdit()
            Row.Cells("Selected").Value = booSetting
            Row.EndEdit()
        Next
        butSelectAll.Text = If(booSetting, "Deselect All", "Select All")
    End Sub
End Class
