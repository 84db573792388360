' Lets the user pick a backup of the configured database and either replace the live database file
' with it or copy only the CCMS and CCB fields of its CentreDetails table into the live database.
' On load, a background task scans the history folder for zip archives holding a matching entry
' and binds them to the grid. A row can also be picked by hand through the file dialog. Either
' way, the pick is held in selectedFilePath and databaseFileName, which both restore buttons read.
Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Compression
Imports System.Windows.Threading
Imports KindyManager.Services

Public Class frmRestoreDatabase
    ''' <summary>
    ''' Folder scanned for historic zip backups; it is also the file dialog's starting folder when
    ''' it exists.
    ''' </summary>
    Private Const DB_HISTORY_DIRECTORY = "C:\KMHistory"
    ''' <summary>
    ''' The OLE DB connection string used to open the temporary .accdb copy in RestoreCCMSDetails;
    ''' {0} is the file path.
    ''' </summary>
    Private Const DB_CONNECTION_STRING_FORMAT As String = "Provider=Microsoft.ACE.OLEDB.12.0;Persist Security Info=False;Data Source={0}"
    ''' <summary>
    ''' Path of the chosen source, either a .zip archive or a loose database file.
    ''' </summary>
    Private selectedFilePath As String
    ''' <summary>
    ''' Name of the matching entry inside the zip; it is empty when selectedFilePath is a loose
    ''' file.
    ''' </summary>
    Private databaseFileName As String

    ''' <summary>
    ''' Captured on the UI thread so that LoadHistoric and the load continuation, which run on the
    ''' thread pool, can marshal control updates back.
    ''' </summary>
    Private UiDispatcher As Dispatcher

    Private Sub frmRestoreDatabase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiDispatcher = Dispatcher.CurrentDispatcher
        Me.Enabled = False

        If String.IsNullOrEmpty(gblXMLDB.DatabaseLocation) OrElse String.IsNullOrEmpty(gblXMLDB.DatabaseName) Then
            MessageBox.Show("The Database Location and/or the Database Name is missing.")
            Exit Sub
        End If

        ' The history scan runs off the UI thread. ContinueWith without options runs whether the
        ' task succeeded or faulted, so the form is re-enabled in both cases.
        Task.Run(Sub() LoadHistoric()) _
            .ContinueWith(Sub() UiDispatcher.Invoke(Sub()
                                                        Me.Enabled = True
                                                        Me.Focus()
                                                    End Sub))

    End Sub

    Private Sub btnOpenFile_Click(sender As Object, e As EventArgs) Handles btnOpenFile.Click
        ' Clears the previous pick first, so a cancelled dialog or an unmatched file leaves both
        ' restore buttons disabled.
        selectedFilePath = ""
        databaseFileName = ""
        btnRestoreDatabase.Enabled = False
        butRestoreCCMSDetails.Enabled = False
        lblFileLocation.Text = ""

        Application.DoEvents()
        If Directory.Exists(DB_HISTORY_DIRECTORY) Then
            fdSelectDatabase.InitialDirectory = DB_HISTORY_DIRECTORY
        End If

        Dim fi As FileInfo
        If fdSelectDatabase.ShowDialog() = DialogResult.OK Then
            fi = New FileInfo(fdSelectDatabase.FileName)

            If fi.Extension = ".zip" Then
                Try
                    Using zipFile = New ZipArchive(fi.OpenRead())
                        For Each archivedFile In zipFile.Entries
                            ' Only the first entry whose name ends with the configured database
                            ' name is taken. For example, with DatabaseName "KM.accdb", an entry
                            ' named "Backup_KM.accdb" matches.
                            If archivedFile.Name.EndsWith(gblXMLDB.DatabaseName) Then
                                selectedFilePath = fi.FullName
                                databaseFileName = archivedFile.Name
                                Exit For
                            End If
                        Next

                        If Not String.IsNullOrEmpty(selectedFilePath) Then
                            btnRestoreDatabase.Enabled = True
                            butRestoreCCMSDetails.Enabled = True
                            lblFileLocation.Text = $"{selectedFilePath} ({databaseFileName})"
                        End If
                    End Using
                Catch ex As Exception
                    ' Reached when the archive cannot be opened or read; selectedFilePath stays
                    ' empty, so the not-found message below also appears.
                    MessageBox.Show("I can not open the file. Check it is not corrupted and it is not open.")
                End Try
            Else
                ' A loose file is accepted only if its own name ends with the configured database
                ' name; databaseFileName is blanked to mark it as not zipped.
                If fi.Name.EndsWith(gblXMLDB.DatabaseName) Then
                    selectedFilePath = fi.FullName
                    databaseFileName = ""
                    btnRestoreDatabase.Enabled = True
                    butRestoreCCMSDetails.Enabled = True
                    lblFileLocation.Text = selectedFilePath
                End If
            End If

            ' Covers three cases: no entry in the zip matched, the zip could not be read, or the
            ' loose file name did not match.
            If String.IsNullOrEmpty(selectedFilePath) Then
                MessageBox.Show($"I did not find any database with the name '{gblXMLDB.DatabaseName}'.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the history list on a background thread; only the final grid binding is done on the
    ''' UI thread. If the folder is missing, the grid is never bound.
    ''' </summary>
    Private Sub LoadHistoric()
        Dim historicDt = CreateHistoryTableTemplate()

        If Directory.Exists(DB_HISTORY_DIRECTORY) Then
            Dim zipFiles As IEnumerable(Of FileInfo)
            ' Zero-length archives are dropped before opening, because they cannot hold an entry.
            zipFiles = Directory _
                            .GetFiles(DB_HISTORY_DIRECTORY, "*.zip") _
                            .Select(Function(f) New FileInfo(f)) _
                            .Where(Function(f) f.Length > 0)

            ' Only the 20 most recently written archives are examined, newest first, which sets
            ' the row order in the grid.
            For Each zfi In zipFiles _
                                .OrderByDescending(Function(f) f.LastWriteTime) _
                                .Take(20)
                ' An archive that fails to open or read is skipped, so one bad file does not stop
                ' the scan.
                Try
                    Using zfs As FileStream = zfi.OpenRead()
                        Using zipFile As New ZipArchive(zfs, ZipArchiveMode.Read)
                            For Each archivedFile In zipFile.Entries
                                ' Every matching entry in an archive adds its own row, so one zip
                                ' can show more than once.
                                If archivedFile.Name.EndsWith(gblXMLDB.DatabaseName) Then
                                    Dim newRow As DataRow = historicDt.NewRow()
                                    newRow("DbName") = archivedFile.Name
                                    newRow("FilePath") = zfi.FullName
                                    newRow("Date") = zfi.LastWriteTime.ToString("dd/MM/yyyy HH:mm")
                                    ' Uses the entry's uncompressed length in MiB; for example,
                                    ' 5,242,880 bytes divided by 1,048,576 gives "5.00 mb".
                                    newRow("Size") = $"{archivedFile.Length / (1024 * 1024.0):n2} mb"
                                    historicDt.Rows.Add(newRow)
                                End If
                            Next
                        End Using
                    End Using
                Catch ex As Exception

                End Try
            Next

            ' The table is named "Historic" in CreateHistoryTableTemplate, and that name must
            ' match the data member passed here.
            UiDispatcher.Invoke(Sub()
                                    Dim ds = New DataSet
                                    ds.Tables.Add(historicDt)
                                    GridEX1.SetDataBinding(ds, "Historic")
                                End Sub)
        End If
    End Sub

    ''' <summary>
    ''' All four columns are created without a type, so they hold the strings LoadHistoric puts in
    ''' them.
    ''' </summary>
    Private Function CreateHistoryTableTemplate() As DataTable
        Dim historicTable As New DataTable With {
            .TableName = "Historic"
        }
        historicTable.Columns.Add("DbName")
        historicTable.Columns.Add("FilePath")
        historicTable.Columns.Add("Date")
        historicTable.Columns.Add("Size")
        Return historicTable
    End Function

    Private Sub GridEX1_SelectionChanged(sender As Object, e As EventArgs) Handles GridEX1.SelectionChanged
        Dim controlSelectedItems = GridEX1.SelectedItems
        If controlSelectedItems.Count > 0 Then
            lblFileLocation.Text = ""
            ' Only the first selected row is used. Grid rows always come from zips, so
            ' databaseFileName gets the entry name.
            Dim row = CType(controlSelectedItems(0).GetRow().DataRow, DataRowView)
            selectedFilePath = row("FilePath")
            databaseFileName = row("DbName")
            btnRestoreDatabase.Enabled = True
            butRestoreCCMSDetails.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Replaces the live database file. It first moves the current file aside as a backup, then
    ''' writes the chosen copy, and puts the backup back if writing fails.
    ''' </summary>
    Private Sub btnRestoreDatabase_Click(sender As Object, e As EventArgs) Handles btnRestoreDatabase.Click
        btnRestoreDatabase.Enabled = False
        pnStatus.Visible = True
        lblFileToBeRecoved.Text = If(selectedFilePath.EndsWith(".zip"), $"{selectedFilePath} ({databaseFileName})", selectedFilePath)
        lblRestoreStatus.Text = ""

        Application.DoEvents()

        ' The backup sits beside the live file, for example "D:\Data\KM.accdb_backup". An older
        ' backup is deleted first so that File.Move does not fail on an existing target.
        Dim bkpPath = $"{gblXMLDB.DatabaseLocation}_backup"
        Try
            UpdateRestoreStatus("Creating a backup of the current database.")
            If File.Exists(bkpPath) Then
                File.Delete(bkpPath)
            End If
            File.Move(gblXMLDB.DatabaseLocation, bkpPath)
            UpdateRestoreStatus("Backup created successfully.")
        Catch exc As Exception
            UpdateRestoreStatus("Error to create the backup file, the database might be in use. Check the log.")
            btnRestoreDatabase.Enabled = True
            ' If the live file cannot be moved, for example because it is locked, nothing has
            ' changed yet, so the restore stops here.
            Exit Sub
        End Try

        UpdateRestoreStatus("Restoring the database...")
        Try
            If selectedFilePath.EndsWith(".zip", StringComparison.OrdinalIgnoreCase) Then
                Using zipFile = New ZipArchive(File.OpenRead(selectedFilePath))
                    ' ExtractToFile does not overwrite by default. It works here because the live
                    ' file was just moved away.
                    zipFile.Entries.Where(Function(f) f.Name = databaseFileName).FirstOrDefault().ExtractToFile(gblXMLDB.DatabaseLocation)
                End Using
            ElseIf selectedFilePath.EndsWith(".accdb") Then
                File.Copy(selectedFilePath, gblXMLDB.DatabaseLocation, True)
            End If

            UpdateRestoreStatus("Database restored successfully.")
        Catch ex As Exception
            UpdateRestoreStatus($"Fail to restore the database. {ex.Message}")
            ' Removes any partly written file before moving the backup back into place, because
            ' File.Move will not replace an existing file.
            If File.Exists(gblXMLDB.DatabaseLocation) Then
                File.Delete(gblXMLDB.DatabaseLocation)
            End If
            File.Move(bkpPath, gblXMLDB.DatabaseLocation)
        Finally
            btnRestoreDatabase.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Calls DoEvents so the label repaints while restore work runs synchronously on the UI thread.
    ''' </summary>
    Public Sub UpdateRestoreStatus(ByVal text As String)
        lblRestoreStatus.Text = text
        Application.DoEvents()
    End Sub

    Private Sub butRestoreCCMSDetails_Click(sender As Object, e As EventArgs) Handles butRestoreCCMSDetails.Click
        butRestoreCCMSDetails.Enabled = False
        pnStatus.Visible = True
        lblFileToBeRecoved.Text = If(selectedFilePath.EndsWith(".zip"), $"{selectedFilePath} ({databaseFileName})", selectedFilePath)
        lblRestoreStatus.Text = ""

        Application.DoEvents()

        Try
            ' Any failure inside RestoreCCMSDetails, including a backup with no CentreDetails row,
            ' surfaces here as a status text and an error message.
            RestoreCCMSDetails()
        Catch ex As Exception
            UpdateRestoreStatus($"Fail to restore the database. {ex.Message}")
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            butRestoreCCMSDetails.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Leaves the live database file in place. It writes the chosen backup to a side file, reads
    ''' its CentreDetails table, and copies eight fields into the live CentreDetails through two
    ''' UPDATE statements.
    ''' </summary>
    Private Sub RestoreCCMSDetails()
        UpdateRestoreStatus("Restoring the database...")
        ' For example, location "D:\Data\KM.accdb" and name "KM.accdb" give
        ' "D:\Data\KM_ccms_restore.accdb".
        Dim tempDbPath = Path.Combine(Path.GetDirectoryName(gblXMLDB.DatabaseLocation), $"{gblXMLDB.DatabaseName.Replace(".accdb", "")}_ccms_restore.accdb")

        If selectedFilePath.EndsWith(".zip", StringComparison.OrdinalIgnoreCase) Then
            ' The old side file is deleted because ExtractToFile will not overwrite it; the
            ' loose-file branch passes overwrite True instead.
            If File.Exists(tempDbPath) Then
                File.Delete(tempDbPath)
            End If
            Using zipFile = New ZipArchive(File.OpenRead(selectedFilePath))
                zipFile.Entries.Where(Function(f) f.Name = databaseFileName).FirstOrDefault().ExtractToFile(tempDbPath)
            End Using
        ElseIf selectedFilePath.EndsWith(".accdb") Then
            File.Copy(selectedFilePath, tempDbPath, True)
        End If

        UpdateRestoreStatus("CCMS Database restored successfully.")

        Dim connString As String = String.Format(DB_CONNECTION_STRING_FORMAT, tempDbPath)
        Dim table As DataTable = New DataTable()
        Using tempCon As OleDbConnection = New OleDbConnection(connString)
            Dim oleDbDataAdapter As OleDbDataAdapter = New OleDbDataAdapter("Select * From CentreDetails", tempCon)

            tempCon.Open()

            oleDbDataAdapter.Fill(table)
        End Using

        ' An empty filter returns all rows, and the first one is taken. If the table is empty,
        ' newRow is Nothing and the field reads below throw.
        Dim newRow As DataRow = table.Select("").FirstOrDefault()

        Dim CCMSStartWeek = dbNullCheck(newRow("CCMSStartWeek"))

        Dim CCMSLogonID As String = dbNullCheck(newRow("CCMSLogonID"))
        Dim CCMSPassword As String = dbNullCheck(newRow("CCMSPassword"))
        Dim CCMSPayeeID As String = dbNullCheck(newRow("CCMSPayeeID"))

        ' Neither UPDATE has a WHERE clause, so each one sets these columns on every row of the
        ' live CentreDetails table.
        gblDBConnector.ExecuteNonQuery(" Update CentreDetails Set " +
                                        "  CCMSStartWeek = '" + CCMSStartWeek.EscapeToSql() + "', " +
                                        "  CCMSLogonID   = '" + CCMSLogonID.EscapeToSql() + "', " +
                                        "  CCMSPassword  = '" + CCMSPassword.EscapeToSql() + "', " +
                                        "  CCMSPayeeID   = '" + CCMSPayeeID.EscapeToSql() + "' ")

        Dim CCBApprovalIDLDC As String = dbNullCheck(newRow("CCBApprovalIDLDC"))
        Dim CCBApprovalIDBSC As String = dbNullCheck(newRow("CCBApprovalIDBSC"))
        Dim CCBApprovalIDASC As String = dbNullCheck(newRow("CCBApprovalIDASC"))
        Dim CCBApprovalIDVAC As String = dbNullCheck(newRow("CCBApprovalIDVAC"))
        gblDBConnector.ExecuteNonQuery(" Update CentreDetails Set " +
                                       "  CCBApprovalIDLDC = '" + CCBApprovalIDLDC.EscapeToSql() + "', " +
                                       "  CCBApprovalIDBSC = '" + CCBApprovalIDBSC.EscapeToSql() + "', " +
                                       "  CCBApprovalIDASC = '" + CCBApprovalIDASC.EscapeToSql() + "', " +
                                       "  CCBApprovalIDVAC = '" + CCBApprovalIDVAC.EscapeToSql() + "'  ")
    End Sub
End Class
