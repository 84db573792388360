Imports System.IO

Public Class frmSelectDatabase
    ''' <summary>
    ''' Only the Exit choice sets DialogResult to Cancel; the other paths close the form without
    ''' setting a result here.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If rdoExit.Checked = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            ' Returning here skips the centre-details refresh below.
            Return
        ElseIf rdoExisting.Checked = True Then
            Dim odlgOpen As New OpenFileDialog
            With odlgOpen
                .CheckFileExists = True
                ' Starts browsing in a KMData folder at the root of the drive the application
                ' started from.
                .InitialDirectory = Path.GetPathRoot(Application.StartupPath) & "\KMData"
                .Filter = "KM Database File (*.ACCDB)|*.ACCDB|All Files|*.*"

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Vars.gblXMLDB.DatabaseLocation = .FileName
                    .Dispose()
                    Vars.gblXMLDB.DatabaseType = "ACCDB"

                    Dim objDB As IDatabase = DBManager.GetDatabase(Vars.gblXMLDB)

                    If objDB IsNot Nothing Then
                        ' CType raises InvalidCastException if GetDatabase returns a database that
                        ' is not an AccessDB.
                        Vars.gblDBConnector = CType(objDB, AccessDB)
                        Vars.gblXMLDB.MainConnectionString = Vars.gblDBConnector.GetConnectionString
                        gblConnectionString = Vars.gblXMLDB.MainConnectionString
                    End If
                    ' Runs whether or not GetDatabase returned a database.
                    WriteCompanyXMLFile()
                Else
                    .Dispose()
                End If
            End With
        ElseIf rdoNew.Checked = True Then
            Dim frmNewDB As New frmDBName
            frmNewDB.ShowDialog()
            frmNewDB.Dispose()
        End If
        Try
            ' Reached after the Existing path, even if its file dialog was cancelled, and after
            ' the New path; any exception is ignored so the form still closes.
            clsCentreDetails.RefreshCentreDetails()
        Catch ex As Exception
            'Do nothing
        End Try
        Me.Close()
    End Sub

End Class
