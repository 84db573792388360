''' <summary>
''' Picks one row of a table: the grid lists the rows (the caller may add columns), typing in Find
''' narrows them to those whose search column starts with the text. Select, Enter or a double-click
''' sets SelectedRow and closes; Cancel closes with SelectedRow Nothing. Callers read SelectedRow
''' from the Closed event.
''' </summary>
Public Class frmLookupSingle
    Private ReadOnly searchColumn As String
    Private ReadOnly keyColumn As String
    Private ReadOnly currentKey As Object
    ''' <summary>
    ''' The filter a caller put on BindingSource1 before showing the form; the search adds to it.
    ''' </summary>
    Private baseFilter As String

    Public Property SelectedRow As DataRow

    ''' <summary>
    ''' displayColumn is shown as the first grid column and is what Find searches; the rows are
    ''' sorted by sortColumn, and the row whose keyColumn equals currentKey is selected at first.
    ''' </summary>
    Public Sub New(title As String, dt As DataTable, displayColumn As String, sortColumn As String, keyColumn As String, currentKey As Object)
        InitializeComponent()
        Me.Text = title
        Me.searchColumn = displayColumn
        Me.keyColumn = keyColumn
        Me.currentKey = currentKey
        DataGridView1.Columns.Add(displayColumn, displayColumn)
        DataGridView1.Columns(displayColumn).DataPropertyName = displayColumn
        DataGridView1.Columns(displayColumn).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        BindingSource1.DataSource = dt
        BindingSource1.Sort = sortColumn
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        baseFilter = BindingSource1.Filter
        Dim key As String = String.Format("{0}", currentKey)
        For Each row As DataGridViewRow In DataGridView1.Rows
            If String.Format("{0}", DirectCast(row.DataBoundItem, DataRowView)(keyColumn)) = key Then
                DataGridView1.CurrentCell = row.Cells(0)
                Exit For
            End If
        Next
        txtSearch.Focus()
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        Dim filter As String = ""
        If txtSearch.Text <> "" Then filter = $"[{searchColumn}] Like '{txtSearch.Text.Replace("'", "''")}*'"
        If Not String.IsNullOrEmpty(baseFilter) Then filter = If(filter = "", baseFilter, $"({baseFilter}) And {filter}")
        BindingSource1.Filter = filter
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click, DataGridView1.CellDoubleClick
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        SelectedRow = DirectCast(DataGridView1.CurrentRow.DataBoundItem, DataRowView).Row
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        SelectedRow = Nothing
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
