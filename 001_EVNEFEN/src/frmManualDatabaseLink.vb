''' <summary>
''' Takes the path of the database file as typed (for a drive or share the file dialog cannot
''' browse). OK hands txtDBPath back to frmDatabaseLocation.
''' </summary>
Public Class frmManualDatabaseLink

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Using dlg As New OpenFileDialog With {.Filter = "Databases (*.ACCDB)|*.ACCDB|All files (*.*)|*.*", .FileName = txtDBPath.Text, .CheckFileExists = False}
            If dlg.ShowDialog() = DialogResult.OK Then txtDBPath.Text = dlg.FileName
        End Using
    End Sub

End Class
