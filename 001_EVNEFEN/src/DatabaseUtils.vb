Imports System.Data.OleDb

Public Module DatabaseUtils

    ''' <summary>
    ''' Writes the pending changes of the table to the database table of that name, in one
    ''' transaction: added rows are inserted, edited rows updated and deleted rows deleted, each
    ''' found by its key columns (ID when none are given). Only columns the database table has are
    ''' written, so computed or joined columns are left out. The rows' states are left as they
    ''' are; the caller accepts the changes.
    ''' </summary>
    Public Sub UpdateTableData(table As DataTable, tableName As String, keyColumns As String())
        Dim changes = table.Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Unchanged AndAlso r.RowState <> DataRowState.Detached).ToList()
        If changes.Count = 0 Then Return

        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            Dim dbColumns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Using cmd As New OleDbCommand($"Select * From [{tableName}] Where 1 = 0", cn)
                Using reader = cmd.ExecuteReader()
                    For i = 0 To reader.FieldCount - 1
                        dbColumns.Add(reader.GetName(i))
                    Next
                End Using
            End Using

            Dim keys As String() = If(keyColumns, {"ID"})
            Dim columns = table.Columns.Cast(Of DataColumn)().Where(Function(c) dbColumns.Contains(c.ColumnName)).ToList()
            Dim keyCols = columns.Where(Function(c) keys.Contains(c.ColumnName, StringComparer.OrdinalIgnoreCase)).ToList()
            ' The table's own key, the autoincrement ID, is never updated.
            Dim valueCols = columns.Except(keyCols).Where(Function(c) Not c.ColumnName.Equals("ID", StringComparison.OrdinalIgnoreCase)).ToList()
            Dim whereKeys As String = String.Join(" And ", keyCols.Select(Function(c) $"[{c.ColumnName}] = ?"))

            Using tx = cn.BeginTransaction()
                For Each row In changes
                    Using cmd As New OleDbCommand() With {.Connection = cn, .Transaction = tx}
                        Select Case row.RowState
                            Case DataRowState.Added
                                Dim insertCols = columns.Where(Function(c) Not IsDBNull(row(c))).ToList()
                                If insertCols.Count = 0 Then Continue For
                                cmd.CommandText = $"Insert Into [{tableName}] ({String.Join(", ", insertCols.Select(Function(c) $"[{c.ColumnName}]"))}) Values ({String.Join(", ", insertCols.Select(Function(c) "?"))})"
                                insertCols.ForEach(Sub(c) cmd.Parameters.AddWithValue("@" & c.ColumnName, row(c)))
                            Case DataRowState.Modified
                                If keyCols.Count = 0 OrElse valueCols.Count = 0 Then Continue For
                                cmd.CommandText = $"Update [{tableName}] Set {String.Join(", ", valueCols.Select(Function(c) $"[{c.ColumnName}] = ?"))} Where {whereKeys}"
                                valueCols.ForEach(Sub(c) cmd.Parameters.AddWithValue("@" & c.ColumnName, row(c)))
                                keyCols.ForEach(Sub(c) cmd.Parameters.AddWithValue("@key" & c.ColumnName, row(c, DataRowVersion.Original)))
                            Case DataRowState.Deleted
                                If keyCols.Count = 0 Then Continue For
                                cmd.CommandText = $"Delete From [{tableName}] Where {whereKeys}"
                                keyCols.ForEach(Sub(c) cmd.Parameters.AddWithValue("@key" & c.ColumnName, row(c, DataRowVersion.Original)))
                        End Select
                        cmd.ExecuteNonQuery()
                        ' An inserted row keeps the ID the database gave it.
                        If row.RowState = DataRowState.Added AndAlso table.Columns.Contains("ID") AndAlso IsDBNull(row("ID")) Then
                            cmd.CommandText = "Select @@IDENTITY"
                            cmd.Parameters.Clear()
                            row("ID") = cmd.ExecuteScalar()
                        End If
                    End Using
                Next
                tx.Commit()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The rows of a bound table that were added, edited or deleted, or Nothing when none were.
    ''' </summary>
    Public Function GetDataTableChanges(dataSource As Object) As DataTable
        Return TryCast(dataSource, DataTable)?.GetChanges()
    End Function

End Module
