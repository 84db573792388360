''' <summary>
''' The centre's classes (rooms) and the bookable sessions of each, edited through frmClasses and
''' frmSession. Both dialogs write back through the shared DataSet, which holds the "Class" and
''' "Sessions" tables. Delete hides a class or session (Visible False); the recycle bin's Deleted
''' Classifications and Deleted Sessions screens restore or remove them.
''' </summary>
Public Class frmClassList
    Private ds As New DataSet
    Private bsSessions As New BindingSource

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        LoadData()
    End Sub

    ''' <summary>
    ''' Reloads both tables, keeping the selected class when it is still listed.
    ''' </summary>
    Private Sub LoadData()
        Dim classGuid As String = SelectedClassGuid()
        ds.Tables.Clear()
        Dim dtClass As DataTable = gblDBConnector.GetDataTable("Select * from Classifications Where TypeID = " & TypeOfClassification.ClassType &
                                                               " and Visible = " & gblDBConnector.GetBool(True) & " Order By Name")
        dtClass.TableName = "Class"
        ds.Tables.Add(dtClass)
        Dim dtSessions As DataTable = gblDBConnector.GetDataTable("Select * from Sessions Where Visible = " & gblDBConnector.GetBool(True) & " Order By Start, Name")
        dtSessions.TableName = "Sessions"
        ds.Tables.Add(dtSessions)

        bsSessions.DataSource = dtSessions
        dgvSessions.DataSource = bsSessions
        dgvClasses.DataSource = dtClass
        For Each row As DataGridViewRow In dgvClasses.Rows
            If String.Format("{0}", DirectCast(row.DataBoundItem, DataRowView)("ClassificationsGuid")) = classGuid Then dgvClasses.CurrentCell = row.Cells(0)
        Next
        ShowSessions()
    End Sub

    Private Function SelectedClass() As DataRow
        If dgvClasses.CurrentRow Is Nothing Then Return Nothing
        Return DirectCast(dgvClasses.CurrentRow.DataBoundItem, DataRowView).Row
    End Function

    Private Function SelectedClassGuid() As String
        Dim row As DataRow = SelectedClass()
        Return If(row Is Nothing, "", row("ClassificationsGuid").ToString)
    End Function

    Private Function SelectedSession() As DataRow
        If dgvSessions.CurrentRow Is Nothing Then Return Nothing
        Return DirectCast(dgvSessions.CurrentRow.DataBoundItem, DataRowView).Row
    End Function

    ''' <summary>
    ''' The sessions grid shows the selected class's sessions only.
    ''' </summary>
    Private Sub ShowSessions()
        bsSessions.Filter = "ClassGuid = '" & SelectedClassGuid().Replace("'", "''") & "'"
    End Sub

    Private Sub dgvClasses_SelectionChanged(sender As Object, e As EventArgs) Handles dgvClasses.SelectionChanged
        ShowSessions()
    End Sub

    Private Sub btnAddClass_Click(sender As Object, e As EventArgs) Handles btnAddClass.Click
        Using f As New frmClasses(ds)
            ' A refused save leaves the dialog's new row in ds; without a save it is dropped, so
            ' the next Update does not send it.
            If f.ShowDialog() = DialogResult.OK Then LoadData() Else ds.RejectChanges()
        End Using
    End Sub

    Private Sub btnEditClass_Click(sender As Object, e As EventArgs) Handles btnEditClass.Click, dgvClasses.CellDoubleClick
        If SelectedClass() Is Nothing Then Exit Sub
        Using f As New frmClasses(ds, SelectedClass())
            If f.ShowDialog() = DialogResult.OK Then LoadData()
        End Using
    End Sub

    Private Sub btnDeleteClass_Click(sender As Object, e As EventArgs) Handles btnDeleteClass.Click
        Dim row As DataRow = SelectedClass()
        If row Is Nothing Then Exit Sub
        If MsgBox("Are you sure you wish to remove the class " & row("Name").ToString & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete?") <> MsgBoxResult.Yes Then Exit Sub
        row("Visible") = False
        gblDBConnector.BuildDataAdapter(gblDBConnector.GetDbConnection, "select * from Classifications", "Class").Update(ds)
        LoadData()
    End Sub

    Private Sub btnAddSession_Click(sender As Object, e As EventArgs) Handles btnAddSession.Click
        If SelectedClass() Is Nothing Then
            MsgBox("Please select the class the session belongs to", , "No Class Selected")
            Exit Sub
        End If
        Using f As New frmSession(ds, SelectedClass())
            If f.ShowDialog() = DialogResult.OK Then LoadData() Else ds.RejectChanges()
        End Using
    End Sub

    Private Sub btnEditSession_Click(sender As Object, e As EventArgs) Handles btnEditSession.Click, dgvSessions.CellDoubleClick
        If SelectedClass() Is Nothing OrElse SelectedSession() Is Nothing Then Exit Sub
        Using f As New frmSession(ds, SelectedClass(), SelectedSession())
            If f.ShowDialog() = DialogResult.OK Then LoadData()
        End Using
    End Sub

    Private Sub btnDeleteSession_Click(sender As Object, e As EventArgs) Handles btnDeleteSession.Click
        Dim row As DataRow = SelectedSession()
        If row Is Nothing Then Exit Sub
        If MsgBox("Are you sure you wish to remove the session " & row("Name").ToString & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete?") <> MsgBoxResult.Yes Then Exit Sub
        row("Visible") = False
        gblDBConnector.BuildDataAdapter(gblDBConnector.GetDbConnection, "select * from Sessions", "Sessions").Update(ds)
        LoadData()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
