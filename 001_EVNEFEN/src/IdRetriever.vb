Imports System.Data.OleDb

''' <summary>
''' RowUpdated handler for adapters built by AccessDB.BuildDataAdapter: after a row is inserted it
''' reads the AutoNumber the database gave it (SELECT @@IDENTITY on the adapter's connection) into
''' the row's ID column.
''' </summary>
Public Class IdRetriever
    Public Conn As OleDbConnection

    Public Sub OnRowUpdated(sender As Object, e As OleDbRowUpdatedEventArgs)
        If e.StatementType <> StatementType.Insert OrElse e.Status <> UpdateStatus.Continue Then Return
        If Not e.Row.Table.Columns.Contains("ID") Then Return
        Using cmd As New OleDbCommand("SELECT @@IDENTITY", Conn, e.Command.Transaction)
            Dim col = e.Row.Table.Columns("ID")
            Dim wasReadOnly = col.ReadOnly
            col.ReadOnly = False
            e.Row("ID") = cmd.ExecuteScalar()
            col.ReadOnly = wasReadOnly
        End Using
    End Sub
End Class
