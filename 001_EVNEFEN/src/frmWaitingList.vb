Imports System.Data.OleDb
''' <summary>
''' The waiting list: enrolled children and pending (not yet enrolled) children that have days
''' required in WaitingListDays. Dates, priority and days are edited in frmWaitingListEntry. Enrol
''' turns a pending child and its pending family into a child and family of the centre, keeping
''' their GUIDs so the waiting-list days stay with the child.
''' </summary>
Public Class frmWaitingList
    ''' <summary>
    ''' Holds both lists in one table, rebuilt by each LoadData call; the grid binds to its
    ''' DefaultView, so grid rows map back to rows of this table.
    ''' </summary>
    Private dt As DataTable

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        LoadData()
    End Sub

    Private Sub LoadData()
        ' Existing children need Visible set and at least one WaitingListDays row; Days counts
        ' those rows, and the left join keeps children that have no priority, leaving Priority
        ' null.
        dt = gblDBConnector.GetDataTable("Select 'Existing' as List, Children.ChildrenGUID, Children.Surname, Children.FirstName, Children.Surname + ' ' + Children.FirstName as ChildsName, " &
                                         " Children.WaitListDateApplied, Children.WaitListDateRequired, Children.WaitListPriorityGuid, Children.WaitListComments, Classifications.Name as Priority, " &
                                         " (Select Count(*) From WaitingListDays Where WaitingListDays.ChildGuid = Children.ChildrenGUID) as Days " &
                                         " From Children Left Join Classifications On Children.WaitListPriorityGuid = Classifications.ClassificationsGUID " &
                                         " Where Children.Visible = " & gblDBConnector.GetBool(True) & " And Children.ChildrenGUID In (Select ChildGuid From WaitingListDays)")
        ' Pending children are read with their columns renamed to match the first query, so both
        ' lists can share one table. Like existing children, they appear only while they have days
        ' in WaitingListDays.
        Dim pending As DataTable = gblDBConnector.GetDataTable("Select 'Pending' as List, WaitingListPendingChildrenGuid as ChildrenGUID, ChildLastName as Surname, ChildFirstName as FirstName, " &
                                                          " ChildLastName + ' ' + ChildFirstName as ChildsName, DateApplied as WaitListDateApplied, DateRequired as WaitListDateRequired, " &
                                                          " PriorityGuid as WaitListPriorityGuid, WaitingListComments as WaitListComments, Classifications.Name as Priority, " &
                                                          " (Select Count(*) From WaitingListDays Where WaitingListDays.ChildGuid = WaitingListPendingChildren.WaitingListPendingChildrenGuid) as Days " &
                                                          " From WaitingListPendingChildren Left Join Classifications On WaitingListPendingChildren.PriorityGuid = Classifications.ClassificationsGUID " &
                                                          " Where WaitingListPendingChildrenGuid In (Select ChildGuid From WaitingListDays)")
        ' Both queries give the same columns in the same order.
        For Each row As DataRow In pending.Rows
            ' LoadDataRow with True loads each pending row as unchanged, so the table holds no
            ' pending edits.
            dt.LoadDataRow(row.ItemArray, True)
        Next
        ' Rows are ordered by date applied, then by name, across both lists together.
        dt.DefaultView.Sort = "WaitListDateApplied, ChildsName"
        dgvWaitingList.DataSource = dt.DefaultView
    End Sub

    Private Function SelectedChild() As DataRow
        If dgvWaitingList.CurrentRow Is Nothing Then Return Nothing
        ' The grid is bound to a DataView, so each bound item is a DataRowView that wraps the
        ' underlying row.
        Return DirectCast(dgvWaitingList.CurrentRow.DataBoundItem, DataRowView).Row
    End Function

    Private Sub btnAddExisting_Click(sender As Object, e As EventArgs) Handles btnAddExisting.Click
        ' A new row from dt is detached but has every list column; the second argument picks the
        ' existing-child mode of the entry dialog.
        frmWaitingListEntry.ShowWaitingListDialog(dt.NewRow(), "CalledFromWaitingList", "Add")
        ' The list is reloaded whatever the dialog's outcome, so any saved change shows at once.
        LoadData()
    End Sub

    Private Sub btnAddPending_Click(sender As Object, e As EventArgs) Handles btnAddPending.Click
        frmWaitingListEntry.ShowWaitingListDialog(dt.NewRow(), "FromPendingWaitingList", "Add")
        LoadData()
    End Sub

    Private Sub btnModify_Click(sender As Object, e As EventArgs) Handles btnModify.Click, dgvWaitingList.CellDoubleClick
        Dim row As DataRow = SelectedChild()
        If row Is Nothing Then Exit Sub
        ' The List column chooses the dialog mode: "Pending" rows open in pending mode, and all
        ' other rows open in existing-child mode.
        frmWaitingListEntry.ShowWaitingListDialog(row, If(row("List").ToString = "Pending", "FromPendingWaitingList", "CalledFromWaitingList"), "Modify")
        LoadData()
    End Sub

    ''' <summary>
    ''' Takes the child off the waiting list by removing the days it asked for.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Dim row As DataRow = SelectedChild()
        If row Is Nothing Then Exit Sub
        If MsgBox("Remove " & row("ChildsName").ToString & " from the waiting list?", MsgBoxStyle.YesNo, "Confirm") <> MsgBoxResult.Yes Then Exit Sub
        ' Both list queries need the GUID in WaitingListDays, so deleting the days removes the row
        ' from the list. A pending child's own record is left in WaitingListPendingChildren.
        Execute("Delete From WaitingListDays Where ChildGuid = ?", row("ChildrenGUID").ToString)
        LoadData()
    End Sub

    Private Sub btnEnrol_Click(sender As Object, e As EventArgs) Handles btnEnrol.Click
        Dim row As DataRow = SelectedChild()
        ' Only pending children can be enrolled, because existing ones are already in Children.
        If row Is Nothing OrElse row("List").ToString <> "Pending" Then
            MsgBox("Please select a pending child", , "Enrol Child")
            Exit Sub
        End If
        Dim childGuid As String = row("ChildrenGUID").ToString
        ' Rows(0) expects the pending child's record to still exist.
        Dim pendingChild As DataRow = Table("Select * From WaitingListPendingChildren Where WaitingListPendingChildrenGuid = ?", childGuid).Rows(0)
        Dim familyGuid As String = pendingChild("PendingFamilyGuid").ToString
        ' A null PendingFamilyGuid also gives "" through ToString, so a child with no family stops
        ' here as well.
        If familyGuid = "" Then
            MsgBox("Please choose the child's family on the Pending Children screen first", , "Enrol Child")
            Exit Sub
        End If
        If MsgBox("Enrol " & row("ChildsName").ToString & "?", MsgBoxStyle.YesNo, "Enrol Child") <> MsgBoxResult.Yes Then Exit Sub

        ' One connection serves both adapters, and Fill and Update open and close it as needed.
        Using cn As New OleDbConnection(gblConnectionString)
            ' A family with two pending children is added with the first of them.
            Dim daFamily As New OleDbDataAdapter("Select * From Families Where FamilyGUID = ?", cn)
            ' OleDb binds parameters by position, so the name given here is not used to match the
            ' "?".
            daFamily.SelectCommand.Parameters.AddWithValue("@FamilyGUID", familyGuid)
            ' The command builder produces the insert command that daFamily.Update uses.
            Dim cbFamily As New OleDbCommandBuilder(daFamily)
            Dim families As New DataTable
            daFamily.Fill(families)
            If families.Rows.Count = 0 Then
                ' Rows(0) expects the pending family's record to exist.
                Dim pendingFamily As DataRow = Table("Select * From WaitingListPendingFamilies Where WaitingListPendingFamiliesGuid = ?", familyGuid).Rows(0)
                Dim family As DataRow = families.NewRow
                family("FamilyGUID") = familyGuid
                family("CentreGuid") = clsCentreDetails.CentreGUID
                family("GuardiansFirstName") = pendingFamily("ParentFirstName")
                family("GuardiansSurname") = pendingFamily("ParentLastName")
                family("GuardiansDOB") = pendingFamily("ParentDOB")
                family("CRN") = pendingFamily("ParentCRN")
                family("GuardiansStreet") = pendingFamily("ParentStreet")
                family("GuardiansSuburbGuid") = pendingFamily("ParentSuburbGuid")
                family("GuardiansHomePhone") = pendingFamily("ParentHomePhone")
                family("GuardiansMobilePhone") = pendingFamily("ParentMobilePhone")
                family("EMail") = pendingFamily("ParentEmail")
                family("PrintStatement") = True
                family("Visible") = True
                families.Rows.Add(family)
                daFamily.Update(families)
            End If
            ' ID is read back from the stored Families row, not from the in-memory row, so it
            ' holds the value the database has.
            Dim familyID As Object = Table("Select ID From Families Where FamilyGUID = ?", familyGuid).Rows(0)("ID")

            Dim daChild As New OleDbDataAdapter("Select * From Children Where ChildrenGUID = ?", cn)
            daChild.SelectCommand.Parameters.AddWithValue("@ChildrenGUID", childGuid)
            Dim cbChild As New OleDbCommandBuilder(daChild)
            Dim children As New DataTable
            ' Fill supplies the Children columns even when no row matches, so NewRow below has the
            ' full schema.
            daChild.Fill(children)
            Dim child As DataRow = children.NewRow
            ' Keeping the pending GUID means the child's existing WaitingListDays rows match the
            ' new Children row without any update.
            child("ChildrenGUID") = childGuid
            child("CentreGuid") = clsCentreDetails.CentreGUID
            child("FamilyGuid") = familyGuid
            child("FamilyID") = familyID
            child("FirstName") = pendingChild("ChildFirstName")
            child("Surname") = pendingChild("ChildLastName")
            child("DOB") = pendingChild("ChildDOB")
            child("CRN") = pendingChild("ChildCRN")
            child("Gender") = pendingChild("ChildGender")
            ' The waiting-list fields are copied so the child keeps the same dates, priority and
            ' comments on the Existing list.
            child("WaitListDateApplied") = pendingChild("DateApplied")
            child("WaitListDateRequired") = pendingChild("DateRequired")
            child("WaitListPriorityGuid") = pendingChild("PriorityGuid")
            child("WaitListComments") = pendingChild("WaitingListComments")
            ' Visible must be True, because the existing-child query shows only visible children.
            child("Visible") = True
            children.Rows.Add(child)
            daChild.Update(children)
        End Using

        Execute("Update WaitingListDays Set ExistingChild = True Where ChildGuid = ?", childGuid)
        ' The child must be deleted before the count below, or the child would count itself and
        ' its family would never be removed.
        Execute("Delete From WaitingListPendingChildren Where WaitingListPendingChildrenGuid = ?", childGuid)
        ' The pending family is deleted only when it has no other pending child. For example, with
        ' two siblings, the first enrolment keeps it and the second removes it.
        If Table("Select ID From WaitingListPendingChildren Where PendingFamilyGuid = ?", familyGuid).Rows.Count = 0 Then
            Execute("Delete From WaitingListPendingFamilies Where WaitingListPendingFamiliesGuid = ?", familyGuid)
        End If
        LoadData()
    End Sub

    Private Shared Function Table(sql As String, value As String) As DataTable
        ' Each call uses its own connection, which Fill opens and closes; the filled table remains
        ' usable after the connection is disposed.
        Using cn As New OleDbConnection(gblConnectionString), da As New OleDbDataAdapter(sql, cn)
            ' The single value fills the only "?" in sql.
            da.SelectCommand.Parameters.AddWithValue("@Value", value)
            Dim result As New DataTable
            da.Fill(result)
            Return result
        End Using
    End Function

    Private Shared Sub Execute(sql As String, value As String)
        Using cn As New OleDbConnection(gblConnectionString), cmd As New OleDbCommand(sql, cn)
            cmd.Parameters.AddWithValue("@Value", value)
            ' Unlike Fill, ExecuteNonQuery needs an open connection, so it is opened here; Using
            ' closes it.
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
