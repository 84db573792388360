Imports System.Data.OleDb
Imports Janus.Windows.GridEX
''' <summary>
''' Lists the sessions deleted on the Classes / Sessions screen (hidden, Visible False). Ticked rows
''' can be restored, or removed for good after the confirmation form; a session that bookings or
''' fees still use is kept in the bin and its row turns red.
''' </summary>
Public Class frmRestoreDeletedSessions
    ''' <summary>
    ''' Keeps the open confirmation form, so a second click brings that form to the front instead of
    ''' opening another.
    ''' </summary>
    Private _EmptyBinConfirmation As frmEmptyBinConfirmation
    ''' <summary>
    ''' Set when the confirmation form closes. Only the exact text "REMOVE" lets EmptySessionsBin
    ''' delete anything.
    ''' </summary>
    Private UserEmptyBinResponse As String

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' The Left Join still lists a hidden session whose class is missing, with an empty class
        ' name. Rows are ordered by class name and then by session name.
        Dim SessionDt As DataTable = Vars.gblDBConnector.GetDataTable("Select Sessions.SessionsGUID, Sessions.Name, Sessions.Hours, Classifications.Name as ClassName " &
                                                                    " From Sessions Left Join Classifications On Sessions.ClassGUID = Classifications.ClassificationsGUID " &
                                                                    " Where Sessions.Visible = " & Vars.gblDBConnector.GetBool(False) & " Order By Classifications.Name, Sessions.Name")
        For Each SessionRow As DataRow In SessionDt.Rows
            ' AddItem appends an empty row. GetRow(RowCount - 1) then returns that new row, so it
            ' can be filled between BeginEdit and EndEdit.
            GridEX1.AddItem()
            With GridEX1.GetRow(GridEX1.RowCount - 1)
                .BeginEdit()
                .Cells("ClassName").Value = SessionRow("ClassName").ToString
                .Cells("SessionName").Value = SessionRow("Name").ToString
                .Cells("Hours").Value = DBToDec(SessionRow("Hours"))
                ' The SessionsGuid cell is the key that both the restore and the delete use.
                .Cells("SessionsGuid").Value = SessionRow("SessionsGUID")
                .EndEdit()
            End With
        Next
        GridEX1.Refresh()
    End Sub

    Private Sub butRestore_Click(sender As Object, e As EventArgs) Handles butRestore.Click
        If MsgBox("This will restore all selected Sessions ", MsgBoxStyle.YesNo, "Are You Sure") = vbNo Then Exit Sub
        Dim RestoredStyle As New GridEXFormatStyle()
        ' One command and one connection serve every ticked row. Only the single positional
        ' parameter is set again for each row.
        Dim dbCommand As New OleDbCommand("Update Sessions Set Visible = " & Vars.gblDBConnector.GetBool(True) & " Where SessionsGUID = ?", New OleDbConnection(gblConnectionString))
        dbCommand.Connection.Open()
        For Each Row As GridEXRow In GridEX1.GetRows
            If Row.Cells("Selected").Value = True Then
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@SessionsGUID", dbNullCheck(Row.Cells("SessionsGuid").Value))
                dbCommand.ExecuteNonQuery()
                ' All restored rows share one style object, so every row restored turns green.
                RestoredStyle.BackColor = Color.Green
                GridEX1.GetRow(Row.Position).RowStyle = RestoredStyle
                Application.DoEvents()
            End If
        Next
        dbCommand.Connection.Dispose()
        dbCommand.Dispose()
    End Sub

    Private Sub butEmptyRecycleBin_Click(sender As Object, e As EventArgs) Handles butEmptyRecycleBin.Click
        If _EmptyBinConfirmation Is Nothing OrElse _EmptyBinConfirmation.IsDisposed Then
            _EmptyBinConfirmation = New frmEmptyBinConfirmation()
            ' The confirmation form is shown without blocking, as a child of the same MDI parent.
            ' Its answer arrives later through the Closed handler.
            _EmptyBinConfirmation.MdiParent = Me.MdiParent
            AddHandler _EmptyBinConfirmation.Closed, AddressOf ConfirmClosed
            _EmptyBinConfirmation.Show()
        Else
            _EmptyBinConfirmation.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Reads the answer before disposing the form. It clears the field so the next click creates a
    ''' new form, and then runs EmptySessionsBin.
    ''' </summary>
    Private Sub ConfirmClosed(sender As Object, e As EventArgs)
        Dim EmptyBinConfirmation = DirectCast(sender, frmEmptyBinConfirmation)
        UserEmptyBinResponse = EmptyBinConfirmation.EmptyBinResponse
        _EmptyBinConfirmation = Nothing
        EmptyBinConfirmation.Dispose()
        Application.DoEvents()
        EmptySessionsBin()
    End Sub

    Private Sub EmptySessionsBin()
        If UserEmptyBinResponse <> "REMOVE" Then Exit Sub
        Dim InUseStyle As New GridEXFormatStyle()
        Dim RemovedStyle As New GridEXFormatStyle()
        Dim SessionGuid As String
        ' One command serves every row. Its text switches between the count and the delete, and
        ' both take the single session GUID parameter.
        Dim dbCommand As New OleDbCommand("", New OleDbConnection(gblConnectionString))
        dbCommand.Connection.Open()

        For Each Row As GridEXRow In GridEX1.GetRows
            If Row.Cells("Selected").Value = True Then
                SessionGuid = dbNullCheck(Row.Cells("SessionsGuid").Value)
                ' Fees and bookings point at their session by its GUID (EntryGuid), so a session
                ' still in use stays in the bin.
                dbCommand.CommandText = "Select Count(*) From AccountTransactions Where EntryGuid = ?"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@EntryGuid", SessionGuid)
                ' Any count above zero keeps the session. For example, one fee row pointing at it
                ' is enough to keep it.
                If CInt(dbCommand.ExecuteScalar()) > 0 Then
                    ' "In Use" replaces the hours in the grid only; the database row is left
                    ' unchanged.
                    Row.Cells("Hours").Text = "In Use"
                    InUseStyle.BackColor = Color.Red
                    GridEX1.GetRow(Row.Position).RowStyle = InUseStyle
                Else
                    ' The delete uses the parameter that was already set for the count query.
                    dbCommand.CommandText = "Delete From Sessions Where SessionsGUID = ?"
                    dbCommand.ExecuteNonQuery()
                    RemovedStyle.BackColor = Color.Green
                    GridEX1.GetRow(Row.Position).RowStyle = RemovedStyle
                End If
                ' DoEvents repaints the grid after each ticked row, whether it was kept or
                ' deleted.
                Application.DoEvents()
            End If
        Next
        dbCommand.Connection.Dispose()
        dbCommand.Dispose()
    End Sub

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        ' The button caption decides the state: "Select All" ticks every row and "Deselect All"
        ' clears every row. The caption then flips to match.
        Dim booSetting As Boolean = butSelectAll.Text = "Select All"
        For Each Row As GridEXRow In GridEX1.GetRows
            Row.BeginEdit()
            Row.Cells("Selected").Value = booSetting
            Row.EndEdit()
        Next
        butSelectAll.Text = If(booSetting, "Deselect All", "Select All")
    End Sub
End Class
