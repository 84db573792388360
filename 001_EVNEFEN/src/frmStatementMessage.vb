''' <summary>
''' Edits the message printed on the family statements (CentreDetails.StatementMessage).
''' </summary>
Public Class frmStatementMessage

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        txtStatementMessage.Text = dbNullCheck(gblDBConnector.GetSQLValue("Select StatementMessage From CentreDetails"))
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Using cn As New OleDb.OleDbConnection(gblConnectionString), cmd As New OleDb.OleDbCommand("Update CentreDetails Set StatementMessage = ?", cn)
            cmd.Parameters.AddWithValue("@StatementMessage", txtStatementMessage.Text)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
        ' The statements read the message from the loaded centre details.
        clsCentreDetails.StatementMessage = txtStatementMessage.Text
        Me.Close()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
