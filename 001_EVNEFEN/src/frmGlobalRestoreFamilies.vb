' Lists hidden families in a grid so the user can restore them or remove them permanently. OnLoad
' fills the grid from the Families table, and each grid row carries the family's ID and GUID next
' to the guardian names. Restore makes every row with a ticked Selected cell visible again.
' Emptying the bin first opens a confirmation form; its Closed handler copies the typed response
' into UserEmptyBinResponse and then calls EmptyFamilyBin, which deletes a ticked family only when
' neither the enrolment check nor a visible child forces it to be restored instead.
Imports System.Data.OleDb

Public Class frmGlobalRestoreFamilies

    ''' <summary>
    ''' Holds the loaded table; grid rows are copied from it once in OnLoad.
    ''' </summary>
    Dim FamiliesDs As DataSet

    ''' <summary>
    ''' Nothing or a disposed form means a new confirmation form must be built on the next click.
    ''' </summary>
    Private _EmptyBinConfirmation As frmEmptyBinConfirmation
    ''' <summary>
    ''' Written only in ConfirmClosed and read only by EmptyFamilyBin.
    ''' </summary>
    Dim UserEmptyBinResponse As String

    Private Sub frmGlobalRestoreFamilies_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        FamiliesDs = New DataSet
        Dim NewTable As DataTable
        ' Keeps only families flagged not visible whose FamilyGuid is neither null nor empty,
        ' ordered by surname then first name, so every grid row has a GUID for the later updates
        ' and deletes.
        NewTable = gblDBConnector.GetDataTable("select GuardiansSurname, GuardiansFirstName , Families.ID, Families.FamilyGuid from Families Where Visible = " & gblDBConnector.GetBool(False) & " And IIf(FamilyGuid Is null, 0, len(FamilyGuid)) > 0 Order by GuardiansSurname, GuardiansFirstName ")
        NewTable.TableName = "Families"
        FamiliesDs.Tables.Add(NewTable)
        For Each dr As DataRow In FamiliesDs.Tables("Families").Rows
            ' AddItem appends a row, so the new row sits at index RowCount - 1 and is fetched and
            ' filled inside BeginEdit/EndEdit.
            GridEX1.AddItem()
            Dim grdrow As Janus.Windows.GridEX.GridEXRow

            grdrow = GridEX1.GetRow((GridEX1.RowCount - 1))

            grdrow.BeginEdit()
            grdrow.Cells("GuardiansSurname").Value = dr("GuardiansSurname").ToString
            grdrow.Cells("GuardiansFirstName").Value = dr("GuardiansFirstName").ToString
            grdrow.Cells("FamilyID").Value = dr("ID")
            grdrow.Cells("FamilyGuid").Value = dr("FamilyGuid")

            grdrow.EndEdit()
        Next dr
        GridEX1.Refresh()

    End Sub
    Private Sub butRestore_Click(sender As Object, e As EventArgs) Handles butRestore.Click
        If MsgBox("This will Restore all selected Families", MsgBoxStyle.YesNo, "Are You Sure") = MsgBoxResult.No Then Exit Sub

        Dim selectedItem As Janus.Windows.GridEX.GridEXSelectedItemCollection = Me.GridEX1.SelectedItems

        Dim formatStylebad As New Janus.Windows.GridEX.GridEXFormatStyle
        Dim FamilyGuid As String

        Dim sqlString As String = ""
        ' The command starts with empty text; each processed row sets CommandText and a fresh
        ' parameter before running it.
        Dim myConnection As OleDbConnection = New OleDbConnection(gblConnectionString)
        Dim myCommand As OleDbCommand = New OleDbCommand(sqlString, myConnection)

        Try
        myCommand.Connection.Open()
        myCommand.CommandType = CommandType.Text

        ' Acts on rows whose Selected checkbox cell is ticked, not on the grid's highlight
        ' selection.
        For Each SelectedRow As Janus.Windows.GridEX.GridEXRow In GridEX1.GetRows
            If SelectedRow.Cells("Selected").Value = True Then
                FamilyGuid = GridEX1.GetRow(SelectedRow.Position).Cells("FamilyGuid").Value
                ' OleDb binds "?" by position, so the single parameter added below supplies the
                ' GUID whatever its name; a null GUID is sent as an empty string.
                sqlString = "Update Families Set Visible = " & gblDBConnector.GetBool(True) & "  Where FamilyGuid  = ?"
                myCommand.CommandText = sqlString
                myCommand.Parameters.Clear()
                myCommand.Parameters.AddWithValue("@FamilyGuid", If(FamilyGuid, ""))
                myCommand.ExecuteNonQuery()
                Application.DoEvents()
                ' Restored rows turn green; each update runs on its own with no transaction, so
                ' rows finished before an error stay restored.
                formatStylebad.BackColor = Color.Green
                GridEX1.GetRow(SelectedRow.Position).RowStyle = formatStylebad
            End If
        Next SelectedRow

        Finally
        ' Disposing the connection in Finally closes it even when an update throws.
        myCommand.Connection.Dispose() : myCommand.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reuses an open confirmation form instead of opening a second one; it is shown modeless as a
    ''' sibling MDI child, so this handler returns at once and the work continues in ConfirmClosed.
    ''' </summary>
    Private Sub butEmptyRecycleBin_Click(sender As Object, e As EventArgs) Handles butEmptyRecycleBin.Click
        If _EmptyBinConfirmation Is Nothing OrElse _EmptyBinConfirmation.IsDisposed Then
            Dim newForm As New frmEmptyBinConfirmation()
            newForm.MdiParent = Me.MdiParent
            AddHandler newForm.Closed, AddressOf Me.ConfirmClosed
            _EmptyBinConfirmation = newForm
            newForm.Show()
        Else
            _EmptyBinConfirmation.BringToFront()
        End If

    End Sub
    ''' <summary>
    ''' Runs whenever the confirmation form closes, however it was closed. The response is read
    ''' before Dispose, and the field is cleared so the next click builds a new form.
    ''' </summary>
    Private Sub ConfirmClosed(ByVal sender As Object, ByVal e As EventArgs)
        Dim confirmform = DirectCast(sender, frmEmptyBinConfirmation)
        UserEmptyBinResponse = confirmform.EmptyBinResponse
        _EmptyBinConfirmation = Nothing
        confirmform.Dispose()
        confirmform = Nothing

        Application.DoEvents()
        Me.EmptyFamilyBin()

    End Sub

    Private Sub EmptyFamilyBin()
        ' Any response other than exactly "REMOVE", including Nothing, leaves the bin untouched.
        If UserEmptyBinResponse <> "REMOVE" Then
            Exit Sub
        End If

        Dim selectedItem As Janus.Windows.GridEX.GridEXSelectedItemCollection = Me.GridEX1.SelectedItems

        Dim formatStylebad As New Janus.Windows.GridEX.GridEXFormatStyle
        Dim formatStylegood As New Janus.Windows.GridEX.GridEXFormatStyle
        Dim FamilyGuid As String

        Dim sqlString As String = ""
        Dim myConnection As OleDbConnection = New OleDbConnection(gblConnectionString)
        Dim myCommand As OleDbCommand = New OleDbCommand(sqlString, myConnection)

        Try
        myCommand.Connection.Open()
        myCommand.CommandType = CommandType.Text

        For Each SelectedRow As Janus.Windows.GridEX.GridEXRow In GridEX1.GetRows
            If SelectedRow.Cells("Selected").Value = True Then

                FamilyGuid = GridEX1.GetRow(SelectedRow.Position).Cells("FamilyGuid").Value
                ' A family whose children hold active enrolments is made visible again instead of
                ' deleted; its first-name cell gets "   Child Found with Enrolment" appended and
                ' the row turns red.
                If clsRubishBinRoutines.CheckForChildrenWithActiveCCSEnrolments(FamilyGuid, "") = True Then

                    sqlString = "Update Families Set Visible = " & gblDBConnector.GetBool(True) & "  Where FamilyGuid  = ?"
                    myCommand.CommandText = sqlString
                    myCommand.Parameters.Clear()
                    myCommand.Parameters.AddWithValue("@FamilyGuid", If(FamilyGuid, ""))
                    myCommand.ExecuteNonQuery()
                    Application.DoEvents()
                    SelectedRow.Cells("GuardiansFirstName").Text = SelectedRow.Cells("GuardiansFirstName").Text & "   Child Found with Enrolment"
                    formatStylebad.BackColor = Color.Red
                    GridEX1.GetRow(SelectedRow.Position).RowStyle = formatStylebad
                    Application.DoEvents()
                ElseIf CLng(gblDBConnector.GetSQLValue("Select ID From Children Where Visible = " & gblDBConnector.GetBool(True) & " and FamilyGuid = '" & Replace(FamilyGuid, "'", "''") & "'")) > 0 Then
                    sqlString = "Update Families Set Visible = " & gblDBConnector.GetBool(True) & "  Where FamilyGuid  = ?"
                    myCommand.CommandText = sqlString
                    myCommand.Parameters.Clear()
                    myCommand.Parameters.AddWithValue("@FamilyGuid", If(FamilyGuid, ""))
                    myCommand.ExecuteNonQuery()
                    Application.DoEvents()
                    SelectedRow.Cells("GuardiansFirstName").Text = SelectedRow.Cells("GuardiansFirstName").Text & "   Child Found"
                    formatStylebad.BackColor = Color.Red
                    GridEX1.GetRow(SelectedRow.Position).RowStyle = formatStylebad
                    Application.DoEvents()
                Else
                    ' Reached only when both checks find nothing: the family row is deleted, then
                    ' every Children row with the same GUID, and the grid row turns green.
                    sqlString = "Delete from Families Where FamilyGuid  = ?"
                    myCommand.CommandText = sqlString
                    myCommand.Parameters.Clear()
                    myCommand.Parameters.AddWithValue("@FamilyGuid", If(FamilyGuid, ""))
                    myCommand.ExecuteNonQuery()
                    Application.DoEvents()
                    sqlString = "Delete from Children Where FamilyGuid  = ?"
                    myCommand.CommandText = sqlString
                    myCommand.Parameters.Clear()
                    myCommand.Parameters.AddWithValue("@FamilyGuid", If(FamilyGuid, ""))
                    myCommand.ExecuteNonQuery()
                    Application.DoEvents()
                    formatStylegood.BackColor = Color.Green
                    GridEX1.GetRow(SelectedRow.Position).RowStyle = formatStylegood
                    Application.DoEvents()
                End If
            End If
        Next SelectedRow

        Finally
        myCommand.Connection.Dispose() : myCommand.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The button caption doubles as the toggle state: "Select All" ticks every row's Selected cell
    ''' and switches the caption to "Deselect All"; any other caption unticks all rows.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        Dim bState As Boolean = True
        If butSelectAll.Text = "Select All" Then bState = True Else bState = False
        Dim i As Integer = 0

        For Each Selectrow As Janus.Windows.GridEX.GridEXRow In GridEX1.GetRows
            Selectrow.BeginEdit()
            Selectrow.Cells("Selected").Value = bState
            Selectrow.EndEdit()
            i += 1
        Next Selectrow

        If butSelectAll.Text = "Select All" Then butSelectAll.Text = "Deselect All" Else butSelectAll.Text = "Select All"

    End Sub
End Class
