' Lists the visible families in a grid so the user can tick rows and hide the ticked families and
' their children. Nothing is deleted: the rows are marked hidden instead. OnLoad fills the grid
' once from a query. butSelectAll_Click ticks or clears every row's "Selected" cell.
' butDelete_Click asks for confirmation, then handles each ticked row in turn on one shared OleDb
' command and connection. A row turns green when its family was hidden, and red when the enrolment
' check blocked it.
Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Imports KindyManager.Services
Public Class frmGlobalDeleteFamilies

    ''' <summary>
    ''' Holds the single "Families" table loaded in OnLoad; the grid is then filled from it row by
    ''' row.
    ''' </summary>
    Private FamiliesDs As DataSet
    Private Sub frmGlobalDeleteFamilies_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' MyBase.OnLoad raises the Load event, so the empty Load handler runs before the grid is
    ''' filled.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Dim FamiliesDt As DataTable

        FamiliesDs = New DataSet()

        ' Only families whose Visible column matches GetBool(True) are listed, sorted by surname
        ' and then first name; GetBool supplies the boolean text that is concatenated into the
        ' SQL.
        FamiliesDt = Vars.gblDBConnector.GetDataTable   _
        ("select GuardiansSurname, GuardiansFirstName , Families.ID, Families.FamilyGuid from Families Where Visible = " _
         & Vars.gblDBConnector.GetBool(True) & " Order by GuardiansSurname, GuardiansFirstName ")

        FamiliesDt.TableName = "Families"
        FamiliesDs.Tables.Add(FamiliesDt)

        Dim FamiliesRow As DataRow
        For Each FamiliesRow In FamiliesDs.Tables("Families").Rows
            'Add the data to the datagrid
            GridEX1.AddItem()
            ' AddItem appends to the end, so RowCount - 1 is the row just added; ToString turns a
            ' DBNull name into an empty string, while ID and FamilyGuid keep their raw values.
            With GridEX1.GetRow(GridEX1.RowCount - 1)
                .BeginEdit()
                .Cells("GuardiansSurname").Value = FamiliesRow("GuardiansSurname").ToString
                .Cells("GuardiansFirstName").Value = FamiliesRow("GuardiansFirstName").ToString
                .Cells("FamilyID").Value = FamiliesRow("ID")
                .Cells("FamilyGuid").Value = FamiliesRow("FamilyGuid")
                .EndEdit()
            End With
        Next
        GridEX1.Refresh()

    End Sub
    Private Sub butDelete_Click(sender As Object, e As EventArgs) Handles butDelete.Click

        Dim Answer As MsgBoxResult
        Answer = MsgBox("This will delete all selected Families", MsgBoxStyle.YesNo,
        "Are You Sure")
        If Answer = vbNo Then Exit Sub

        Dim SelectedChildren As GridEXSelectedItemCollection = GridEX1.SelectedItems
        Dim DeletedStyle As GridEXFormatStyle = New GridEXFormatStyle()
        Dim ChildDeletedStyle As GridEXFormatStyle = New GridEXFormatStyle()
        Dim FamilyGuid As String = ""
        Dim strSql As String = ""
        ' One command and connection serve every statement in the loop; only CommandText and the
        ' single positional "?" parameter change, and OleDb binds by position rather than by the
        ' "@FamilyGuid" name.
        Dim dbCommand As New OleDb.OleDbCommand(strSql, New OleDb.OleDbConnection(gblConnectionString))
        dbCommand.Connection.Open()
        dbCommand.CommandType = CommandType.Text
        For Each Row As GridEXRow In GridEX1.GetRows

            ' Rows are picked by their "Selected" checkbox cell, not by the grid's own row
            ' selection.
            If Row.Cells("Selected").Value = True Then
                FamilyGuid = GridEX1.GetRows(Row.Position).Cells("FamilyGuid").Value
                ' When the check returns False, two updates run in order: the family gets Visible
                ' and EziDebit set false, and then every child with that FamilyGuid is hidden.
                ' If(FamilyGuid, "") keeps the parameter from being Nothing.
                If clsRubishBinRoutines.CheckForChildrenWithActiveCCSEnrolments(FamilyGuid, "") = False Then
                    strSql = "Update Families Set Visible = " &
                             Vars.gblDBConnector.GetBool(False) & " , EziDebit = " & Vars.gblDBConnector.GetBool(False) & "  Where FamilyGuid  = ?"
                    dbCommand.CommandText = strSql
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("@FamilyGuid", If(FamilyGuid, ""))
                    dbCommand.ExecuteNonQuery()
                    Application.DoEvents()
                    strSql = "Update Children Set Visible = " &
                             Vars.gblDBConnector.GetBool(False) & " Where FamilyGuid = ?"
                    dbCommand.CommandText = strSql
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("@FamilyGuid", If(FamilyGuid, ""))
                    dbCommand.ExecuteNonQuery()
                    Application.DoEvents()
                    ChildDeletedStyle.BackColor = Color.Green
                    GridEX1.GetRow(Row.Position).RowStyle = ChildDeletedStyle
                Else
                    DeletedStyle.BackColor = Color.Red
                    GridEX1.GetRow(Row.Position).RowStyle = DeletedStyle
                    Row.Cells("GuardiansFirstName").Text = Row.Cells("GuardiansFirstName").Text & "   Active Enrolment"
                    Application.DoEvents()
                End If
            End If

        Next
        dbCommand.Connection.Dispose()
        dbCommand.Dispose()
        dbCommand = Nothing

    End Sub

    ''' <summary>
    ''' The caption decides the action: with "Select All" showing, every row is ticked and the
    ''' caption becomes "Deselect All", and the next click clears them all again.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        Dim booSetting As Boolean = True

        If butSelectAll.Text = "Select All" Then
            booSetting = True
        Else
            booSetting = False
        End If


        Dim intChildNo As Integer = 0
        For Each Row As GridEXRow In GridEX1.GetRows
            Row.BeginEdit()
            Row.Cells("Selected").Value = booSetting
            Row.EndEdit()
            intChildNo += 1
        Next
        If butSelectAll.Text = "Select All" Then
            butSelectAll.Text = "Deselect All"
        Else
            butSelectAll.Text = "Select All"
        End If
    End Sub
End Class
