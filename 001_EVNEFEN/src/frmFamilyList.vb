' Lets the user edit rows of the List table, filtered by a numeric type picked from a combo box,
' in a grid bound to DsReports.List. Picking a type sets SelectedListType and reloads List for
' that type together with the whole ListFamily table. A TableNewRow handler gives each new grid
' row the current type and a fresh GUID, and the FillingData flag keeps it quiet while loading.
' Save and Remove send the List changes through a table adapter and then reload; Remove also
' deletes the ListFamily rows that pointed at the removed ID.
Imports System.Data.OleDb

Public Class frmFamilyList
    ''' <summary>
    ''' Holds the connection opened during Remove, so its error handler can close it if the
    ''' ListFamily delete throws.
    ''' </summary>
    Dim conn As OleDbConnection

    ''' <summary>
    ''' Ranges from 1 to 5 for the named list types and is 0 otherwise; reloads and NewRowAdded both
    ''' read it.
    ''' </summary>
    Dim SelectedListType As Integer
    Private Sub FrmRptFamilyStatements_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Top = 0

        ' The grid stays disabled until a recognised list type is chosen.
        dgvList.Enabled = False

        AddHandler cmbListType.SelectedIndexChanged, AddressOf ListTypeChanged
        AddHandler DsReports.List.TableNewRow, AddressOf NewRowAdded
    End Sub
    Private Sub LoadList(listType As Integer)
        ' While this is set, NewRowAdded stamps nothing on rows the table gains; the Finally
        ' clears it even when loading throws.
        FillingData = True
        Try
            DsReports.List.Clear()
            Dim cmd As OleDbCommand
            Dim da As OleDbDataAdapter
            da = New OleDbDataAdapter

            Dim strsql As String
            ' listType is an Integer, so for type 3 this builds "select * from List where Type =
            ' 3".
            strsql = "select * from List where Type = " & listType
            cmd = New OleDbCommand(strsql, New OleDbConnection(gblConnectionString))
            da.SelectCommand = cmd
            da.Fill(DsReports.List)

            Dim ta As New dsReportsTableAdapters.ListFamilyTableAdapter
            ta.Connection = New OleDbConnection(gblConnectionString)
            ' ListFamily is loaded whole, with no filter by type.
            ta.Fill(DsReports.ListFamily)

            dgvList.AutoGenerateColumns = False
            ' Bound afresh, as Mono's grid does not show the rows of a table refilled under it.
            dgvList.DataSource = Nothing
            dgvList.DataSource = DsReports.List
        Catch ex As Exception
            Throw
        Finally
            FillingData = False
        End Try
    End Sub

    Private Sub SaveList()
        Dim ta = New dsReportsTableAdapters.ListTableAdapter()
        ta.Connection = New OleDbConnection(gblConnectionString)
        ta.Update(DsReports.List)
        DsReports.List.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Matches the combo text exactly against five names; any other text selects type 0 and
    ''' disables the grid.
    ''' </summary>
    Private Sub ListTypeChanged(sender As Object, e As EventArgs)
        If cmbListType.Text = "Statement" Then
            SelectedListType = 1
            LoadList(1)
            dgvList.Enabled = True
        ElseIf cmbListType.Text = "Payment Gateways" Then
            SelectedListType = 2
            LoadList(2)
            dgvList.Enabled = True
        ElseIf cmbListType.Text = "Email" Then
            SelectedListType = 3
            LoadList(3)
            dgvList.Enabled = True
        ElseIf cmbListType.Text = "Receipt" Then
            SelectedListType = 4
            LoadList(4)
            dgvList.Enabled = True
        ElseIf cmbListType.Text = "Accounts" Then
            SelectedListType = 5
            LoadList(5)
            dgvList.Enabled = True
        Else
            SelectedListType = 0
            LoadList(0)
            dgvList.Enabled = False
        End If
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        Try
            If dgvList.CurrentRow Is Nothing Then Exit Sub
            Dim dvr As DataRowView = dgvList.CurrentRow.DataBoundItem
            If dvr Is Nothing Then Exit Sub
            Dim ListID As Integer = dvr("ID")

            ' Rows whose ID is zero or negative are skipped, and nothing is deleted.
            If ListID <= 0 Then Exit Sub

            If MsgBox("Are you sure you want to delete " & dvr("Name").ToString & "", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                'Delete From list
                dvr.Delete()
                ' The row was only marked deleted above; this Update sends the DELETE, and
                ' AcceptChanges then drops it from the table.
                Dim ta = New dsReportsTableAdapters.ListTableAdapter()
                ta.Connection = New OleDbConnection(gblConnectionString)
                ta.Update(DsReports.List)
                DsReports.List.AcceptChanges()

                Dim cn As OleDbConnection
                cn = New OleDbConnection(gblConnectionString)
                conn = cn
                cn.Open()
                Dim cmd As OleDbCommand
                ' Removes links to the deleted list entry; for ID 7 this runs "delete from
                ' ListFamily where ListID = 7".
                cmd = New OleDbCommand("delete from ListFamily where ListID = " & ListID, cn)
                cmd.ExecuteNonQuery()
                cn.Close()
                cn = Nothing
                conn = Nothing

                ' Reloads the current type so the grid matches the database.
                LoadList(SelectedListType)
            End If
        Catch ex As Exception
            If conn IsNot Nothing Then
                conn.Close()
                conn = Nothing
            End If
            MsgBox("Error:" & ex.Message)
        End Try
    End Sub

    Dim FillingData As Boolean
    Private Sub NewRowAdded(sender As Object, e As System.Data.DataTableNewRowEventArgs)
        If FillingData = False Then
            ' Rows added through the grid take the type currently shown, so they are saved under
            ' that filter.
            e.Row("Type") = SelectedListType
            e.Row("ListGuid") = System.Guid.NewGuid().ToString()
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' Commits the cell being edited and the grid row it is in, so Update includes it.
            dgvList.EndEdit()
            CType(dgvList.CurrentRow?.DataBoundItem, DataRowView)?.EndEdit()
            Dim ta = New dsReportsTableAdapters.ListTableAdapter()
            ta.Connection = New OleDbConnection(gblConnectionString)
            ta.Update(DsReports.List)
            DsReports.List.AcceptChanges()

            ' Reloading after the save brings back the rows as the database now holds them.
            LoadList(SelectedListType)
        Catch ex As Exception
            MsgBox("Error:" & ex.Message)
        End Try

    End Sub
End Class
