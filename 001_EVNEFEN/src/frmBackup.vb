Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Backs the database up to a chosen folder (the KMHistory folder of the daily backup on closing,
''' unless another is picked): a zip holding the database file, named by date and time, or a plain
''' copy of the file. Restore Database takes either back.
''' </summary>
Public Class frmBackup

    Private Sub frmBackup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtBackupFolder.Text = Path.Combine(Path.GetPathRoot(Application.ExecutablePath), "KMHistory")
        lblDatabase.Text = gblXMLDB.DatabaseLocation
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        fbdBackupFolder.SelectedPath = txtBackupFolder.Text
        If fbdBackupFolder.ShowDialog() = DialogResult.OK Then txtBackupFolder.Text = fbdBackupFolder.SelectedPath
    End Sub

    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        If String.IsNullOrEmpty(gblXMLDB.DatabaseLocation) OrElse Not File.Exists(gblXMLDB.DatabaseLocation) Then
            MessageBox.Show("The Database Location and/or the Database Name is missing.")
            Return
        End If
        Dim databaseFileName = Path.GetFileName(gblXMLDB.DatabaseName)
        Dim target As String
        Try
            Directory.CreateDirectory(txtBackupFolder.Text)
            If chkZip.Checked Then
                target = Path.Combine(txtBackupFolder.Text, $"KM_{Date.Now:yyyyMMdd_HHmmss}.zip")
                Using archive = ZipFile.Open(target, ZipArchiveMode.Create)
                    archive.CreateEntryFromFile(gblXMLDB.DatabaseLocation, databaseFileName, CompressionLevel.Optimal)
                End Using
            Else
                target = Path.Combine(txtBackupFolder.Text, databaseFileName)
                If File.Exists(target) AndAlso MessageBox.Show($"{target} already exists. Replace it?", "Backup Database", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
                File.Copy(gblXMLDB.DatabaseLocation, target, True)
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
            Return
        End Try
        lblStatus.Text = $"Database backed up to {target}"
    End Sub

End Class
