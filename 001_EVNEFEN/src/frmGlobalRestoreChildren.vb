' Lists hidden children in a grid and lets the user either restore the ticked ones or permanently
' remove them. Restoring runs straight from a button. Removal is indirect: the button opens a
' non-modal confirmation form, and that form's Closed handler stores its EmptyBinResponse before
' calling EmptyChildrensBin. EmptyChildrensBin acts only on the exact response "REMOVE". Both
' actions loop over the ticked rows on one OleDb command and connection, disposed in Finally. Each
' row is coloured green or red to show its outcome.
Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Public Class frmGlobalRestoreChildren
    ''' <summary>
    ''' Holds the single open confirmation window; ConfirmClosed sets it back to Nothing so the next
    ''' click builds a new one.
    ''' </summary>
    Private _EmptyBinConfirmation As EVNEFEN.frmEmptyBinConfirmation
    ''' <summary>
    ''' Written by ConfirmClosed immediately before EmptyChildrensBin reads it.
    ''' </summary>
    Private UserEmptyBinResponse As String
    Private childrenDs As DataSet
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Dim ChildDt As DataTable

        childrenDs = New DataSet()

        ' Takes children whose Visible column matches GetBool(False). The IIf turns a null
        ' ChildrenGUID into length 0, so rows with a null or empty GUID are left out, because
        ' every later update and delete matches on that GUID.
        ChildDt = Vars.gblDBConnector.GetDataTable("Select Surname, FirstName, DOB, ID, FamilyID, ChildrenGUID, FamilyGuid from Children Where Visible = " &
                                                   Vars.gblDBConnector.GetBool(False) &
                                                   " And IIf(ChildrenGUID Is null, 0, len(ChildrenGUID)) > 0 order by Surname, Firstname")

        ChildDt.TableName = "Children"
        childrenDs.Tables.Add(ChildDt)

        Dim ChildRow As DataRow
        For Each ChildRow In childrenDs.Tables("Children").Rows
            'Add the data to the datagrid
            GridEX1.AddItem()
            With GridEX1.GetRow(GridEX1.RowCount - 1)
                .BeginEdit()
                .Cells("Firstname").Value = ChildRow("Firstname").ToString
                .Cells("Surname").Value = ChildRow("Surname").ToString
                ' #12:00:00 AM# is the minimum Date value, so the age is filled only when
                ' DateCheck gives a later date. And does not short-circuit, so DateCheck runs even
                ' when the first test fails.
                If ChildRow("DOB") IsNot Nothing And DateCheck(ChildRow("DOB")) > #12:00:00 AM# Then _
                .Cells("ChildsAge").Value = GetAge(ChildRow("DOB"), "YearMonthDay").ToString

                .Cells("ChildsID").Value = ChildRow("ID")
                .Cells("FamilyID").Value = ChildRow("FamilyID")
                .Cells("ChildsGuid").Value = ChildRow("ChildrenGUID")
                .Cells("FamilyGuid").Value = ChildRow("FamilyGuid")
                .EndEdit()
                ' Lets the window repaint while long lists load.
                Application.DoEvents()
            End With
        Next
        GridEX1.Refresh()

    End Sub
    ''' <summary>
    ''' For each ticked row, the child is set Visible by ChildrenGUID first, and then its family is
    ''' set Visible by FamilyGuid. Restoring a child therefore also brings back a hidden family,
    ''' while an already visible family is just set again.
    ''' </summary>
    Private Sub butRestore_Click(sender As Object, e As EventArgs) Handles butRestore.Click
        Dim Answer As MsgBoxResult
        Answer = MsgBox("This will restore all selected Children ", MsgBoxStyle.YesNo,
        "Are You Sure")
        If Answer = vbNo Then Exit Sub

        Dim SelectedChildren As GridEXSelectedItemCollection = GridEX1.SelectedItems
        Dim DeletedStyle As GridEXFormatStyle = New GridEXFormatStyle()
        Dim dbCommand As OleDbCommand

        Dim FamilyGuid As String
        Dim ChildsGuid As String
        Dim strSql As String = ""

        dbCommand = New OleDb.OleDbCommand(strSql, New OleDb.OleDbConnection(gblConnectionString))
        Try
        dbCommand.Connection.Open()
        dbCommand.CommandType = CommandType.Text

        For Each Row As GridEXRow In GridEX1.GetRows

            If Row.Cells("Selected").Value = True Then

                ' If(…, "") below replaces any Nothing result with an empty string before it is
                ' bound as a parameter.
                FamilyGuid = dbNullCheck(GridEX1.GetRow(Row.Position).Cells("FamilyGuid").Value)
                ChildsGuid = dbNullCheck(GridEX1.GetRow(Row.Position).Cells("ChildsGuid").Value)

                strSql = "Update Children Set Visible = " &
                         Vars.gblDBConnector.GetBool(True) & " Where ChildrenGUID  = ?"
                dbCommand.CommandText = strSql
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@ChildrenGUID", If(ChildsGuid, ""))
                dbCommand.ExecuteNonQuery()
                Application.DoEvents()

                strSql = "Update Families Set Visible = " &
                         Vars.gblDBConnector.GetBool(True) & " Where FamilyGuid  = ?"
                dbCommand.CommandText = strSql
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("@FamilyGuid", If(FamilyGuid, ""))
                dbCommand.ExecuteNonQuery()
                Application.DoEvents()

                ' One style object is shared by all restored rows, so they all show the same
                ' green.
                DeletedStyle.BackColor = Color.Green
                GridEX1.GetRow(Row.Position).RowStyle = DeletedStyle
            End If

        Next

        Finally
        ' Runs even if a statement throws; no transaction is used, so rows handled before the
        ' error stay updated.
        dbCommand.Connection.Dispose()
        dbCommand.Dispose()
        dbCommand = Nothing
        End Try
    End Sub


    Private Sub frmGlobalRestoreChildren_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' The confirmation form is shown without blocking. A second click while it is still open
    ''' brings it to the front instead of opening a duplicate, and the IsDisposed test replaces a
    ''' form that was already disposed.
    ''' </summary>
    Private Sub butEmptyRecycleBin_Click(sender As Object, e As EventArgs) Handles butEmptyRecycleBin.Click
        If _EmptyBinConfirmation Is Nothing OrElse _EmptyBinConfirmation.IsDisposed Then
            _EmptyBinConfirmation = New frmEmptyBinConfirmation()
            _EmptyBinConfirmation.MdiParent = Me.MdiParent
            ' Removal begins only when this form closes; the click itself changes no data.
            AddHandler _EmptyBinConfirmation.Closed, AddressOf ConfirmClosed
            _EmptyBinConfirmation.Show()
        Else
            _EmptyBinConfirmation.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' The response is copied before the form is disposed, and the field is cleared first so a
    ''' later click creates a fresh form. EmptyChildrensBin then acts on whichever rows are ticked
    ''' at that moment.
    ''' </summary>
    Private Sub ConfirmClosed(sender As Object, e As EventArgs)
        Dim EmptyBinConfirmation As EVNEFEN.frmEmptyBinConfirmation = CType(sender, EVNEFEN.frmEmptyBinConfirmation)
        UserEmptyBinResponse = EmptyBinConfirmation.EmptyBinResponse
        _EmptyBinConfirmation = Nothing
        EmptyBinConfirmation.Dispose()
        EmptyBinConfirmation = Nothing
        Application.DoEvents()
        EmptyChildrensBin()
    End Sub
    Private Sub EmptyChildrensBin()
        ' Any other response, including Nothing, which VB compares as an empty string, stops here
        ' without touching the database.
        If UserEmptyBinResponse <> "REMOVE" Then Exit Sub
        Dim SelectedChildren As GridEXSelectedItemCollection = GridEX1.SelectedItems
        Dim DeletedStyle As GridEXFormatStyle = New GridEXFormatStyle()
        Dim UnDeletedStyle As GridEXFormatStyle = New GridEXFormatStyle()
        Dim ChildGuid As String
        Dim strSql As String = ""
        Dim dbCommand As New OleDb.OleDbCommand(strSql, New OleDb.OleDbConnection(gblConnectionString))
        Try
        dbCommand.Connection.Open()
        dbCommand.CommandType = CommandType.Text

        For Each Row As GridEXRow In GridEX1.GetRows

            If Row.Cells("Selected").Value = True Then
                ChildGuid = GridEX1.GetRow(Row.Position).Cells("ChildsGuid").Value
                ' When the check returns True, the child is not deleted but set Visible true, and
                ' its age cell is replaced with "Enrolment Found" on a red row. Otherwise the
                ' Children row is deleted outright and coloured green. For example, with two
                ' ticked children where only the first has an enrolment, the first is restored and
                ' shown red, and the second is removed and shown green.
                If clsRubishBinRoutines.CheckForChildrenWithActiveCCSEnrolments("", ChildGuid) = True Then
                    strSql = "Update Children Set Visible = " &
                             Vars.gblDBConnector.GetBool(True) & "  Where ChildrenGuid  = ?"
                    dbCommand.CommandText = strSql
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("@ChildrenGuid", If(ChildGuid, ""))
                    dbCommand.ExecuteNonQuery()
                    Application.DoEvents()
                    Row.Cells("ChildsAge").Text = "   Enrolment Found"
                    DeletedStyle.BackColor = Color.Red
                    GridEX1.GetRow(Row.Position).RowStyle = DeletedStyle
                    Application.DoEvents()
                Else
                    strSql = "Delete from Children Where ChildrenGuid  = ?"
                    dbCommand.CommandText = strSql
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("@ChildrenGuid", If(ChildGuid, ""))
                    dbCommand.ExecuteNonQuery()
                    Application.DoEvents()
                    UnDeletedStyle.BackColor = Color.Green
                    GridEX1.GetRow(Row.Position).RowStyle = UnDeletedStyle
                    Application.DoEvents()
                End If
            End If
        Next
        Finally
        ' Disposes the connection even when a delete or update throws part way through the loop.
        dbCommand.Connection.Dispose()
        dbCommand.Dispose()
        dbCommand = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle as the families form: the caption picks tick or clear for every row's "Selected"
    ''' cell and then swaps between "Select All" and "Deselect All".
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
