Imports System.IO

''' <summary>
''' Creates a new, empty database file (name and folder chosen here) and points the company file's
''' settings (gblXMLDB), the connector and the connection string at it. The structure is built
''' afterwards by frmUpdateDataStructure. NewDBCreated is "Yes" once the file exists, and dblocation
''' holds its path.
''' </summary>
Public Class frmDBName

    ''' <summary>
    ''' A string flag the caller reads after the dialog closes; it turns "Yes" only once the file
    ''' has been created.
    ''' </summary>
    Public NewDBCreated As String = "No"
    Public dblocation As String = ""

    Private Sub frmDBName_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtDBName.Text = gblXMLFileName
        ' The default folder is KMData at the root of the program's drive, for example "D:\KMData"
        ' when the program runs from D:.
        txtFolder.Text = Path.Combine(Path.GetPathRoot(Application.StartupPath), "KMData")
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Using dlg As New FolderBrowserDialog With {.SelectedPath = txtFolder.Text}
            If dlg.ShowDialog() = DialogResult.OK Then txtFolder.Text = dlg.SelectedPath
        End Using
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        ' Special characters are removed before the blank check, so a name made only of them is
        ' refused.
        Dim fileName As String = Utils.RemoveSpecialCharacters(Trim(txtDBName.Text))
        If fileName = "" Then
            MsgBox("Please enter a name for the database.", MsgBoxStyle.Exclamation, "Create New Database")
            Exit Sub
        End If
        ' The extension is checked case-insensitively: "Centre" becomes "Centre.accdb", and
        ' "Centre.ACCDB" is kept as it is.
        If Not fileName.EndsWith(".accdb", StringComparison.OrdinalIgnoreCase) Then fileName &= ".accdb"
        Dim location As String = Path.Combine(Trim(txtFolder.Text), fileName)
        ' An existing file is refused, never overwritten.
        If File.Exists(location) Then
            MsgBox("There is already a database called " & fileName & " in this folder.", MsgBoxStyle.Exclamation, "Create New Database")
            Exit Sub
        End If

        Try
            ' CreateDirectory also makes any missing parent folders and does nothing if the folder
            ' exists.
            If Trim(txtFolder.Text) <> "" Then Directory.CreateDirectory(Trim(txtFolder.Text))
            AccessDB.CreateDatabase(location)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Create New Database")
            Exit Sub
        End Try

        Vars.gblXMLDB.DatabaseType = "ACCDB"
        Vars.gblXMLDB.DatabaseLocation = location
        Vars.gblXMLDB.DatabaseName = fileName
        ' When GetDatabase returns Nothing, the settings point at the new file, but the connector
        ' and the connection string keep their earlier values.
        Dim objDB As IDatabase = DBManager.GetDatabase(Vars.gblXMLDB)
        If objDB IsNot Nothing Then
            Vars.gblDBConnector = CType(objDB, AccessDB)
            Vars.gblXMLDB.MainConnectionString = Vars.gblDBConnector.GetConnectionString
            gblConnectionString = Vars.gblXMLDB.MainConnectionString
        End If

        NewDBCreated = "Yes"
        dblocation = location
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
