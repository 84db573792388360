''' <summary>
''' Provides a centralise place where the rooted file paths are managed
''' </summary>
Public Class FileManager
    ''' <summary>
    ''' Resolved on first use and then kept for the life of the process, so a later change to the
    ''' database location does not move it.
    ''' </summary>
    Private rootFolder As String
    Private Shared ReadOnly FamilyStatementSubFolderPath As String = "FamilyStatements"
    Private Shared ReadOnly ImmunisationReportsSubFolderPath As String = "ImmunisationReports"
    Private Shared ReadOnly ExcursionConfirmationSubFolderPath As String = "ExcursionConfirmations"
    ''' <summary>
    ''' One shared instance; the private constructor stops any other from being made.
    ''' </summary>
    Private Shared _Instance As New FileManager
    Public Shared ReadOnly Property Instance As FileManager
        Get
            Return _Instance
        End Get
    End Property

    Private Sub New()

    End Sub

    Private Sub ResolveRootFolder()
        Dim folder As String
        ' A rooted database path puts storage beside the database file, in a folder named after
        ' the file without its extension; for example X:\Data\kindy.xml gives X:\Data\kindy. A file
        ' with no extension has no such name beside it, so its own folder is used.
        If IO.Path.IsPathRooted(gblXMLDB.DatabaseLocation) Then
            ' For database network path
            Dim dbFile As New IO.FileInfo(gblXMLDB.DatabaseLocation)
            folder = If(dbFile.Extension = "", dbFile.DirectoryName, IO.Path.Combine(dbFile.DirectoryName, IO.Path.GetFileNameWithoutExtension(dbFile.Name)))
        Else

            ' The root storage is in the %PROGRAMDATA%\KindyManager folder
            folder = IO.Path.Combine(
                        Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                        "KindyManager")
        End If
        EnsureDirectoryExists(folder)
        rootFolder = folder
    End Sub

    Private Sub EnsureDirectoryExists(directoryPath As String)
        If Not IO.Directory.Exists(directoryPath) Then
            IO.Directory.CreateDirectory(directoryPath)
        End If
    End Sub

    Public ReadOnly Property GetRootFolder() As String
        Get
            ' Empty means not yet resolved. Resolving also creates the folder.
            If String.IsNullOrEmpty(rootFolder) Then
                ResolveRootFolder()
            End If
            Return rootFolder
        End Get
    End Property

    Public ReadOnly Property GetFamilyStatementsFolderPath As String
        Get
            Return IO.Path.Combine(GetRootFolder, FamilyStatementSubFolderPath)
        End Get
    End Property

    Private Sub DeleteFileIfExists(fullPath As String)
        Dim fi = New IO.FileInfo(fullPath)
        Try
            If fi.Exists Then
                fi.Delete()
            End If
        Catch ex As Exception
            ' Wraps any delete failure so the message carries the path, with the original error as
            ' the inner exception.
            Throw New Exception($"Fail to delete the file {fullPath}.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Ensures the root storage folder exists and return intended file details
    ''' </summary>
    ''' <param name="fileName">Name of the file</param>
    ''' <param name="subFolder">Name of the sub-folder to store the file; File is stored in root folder if no value is specified</param>
    ''' <returns>FileInfo instance of the expected file</returns>
    ''' <remarks>This function does NOT overwrite the file if it already exists; The caller should call 'FileInfo.Create" instead</remarks>
    Public Function CreateFile(fileName As String, Optional subFolder As String = Nothing, Optional deleteIfExists As Boolean = False) As IO.FileInfo
        Dim folder As String
        If String.IsNullOrWhiteSpace(subFolder) Then
            folder = GetRootFolder
        Else
            folder = IO.Path.Combine(GetRootFolder, subFolder)
        End If

        EnsureDirectoryExists(folder)

        ' The name passes through Utils.RemoveSpecialCharacters, so the stored name can differ
        ' from the one given. Callers should use the returned FullName.
        Dim file = New IO.FileInfo(IO.Path.Combine(folder, Utils.RemoveSpecialCharacters(fileName)))
        ' With deleteIfExists the old file is removed now, before the caller writes, so a later
        ' write failure leaves no file of that name.
        If deleteIfExists AndAlso file.Exists Then
            file.Delete()
        End If


        Return file
    End Function

    ''' <summary>
    ''' Statement files always replace an existing file of the same name.
    ''' </summary>
    Public Function CreateFamilyStatementFile(fileName As String) As IO.FileInfo
        Return CreateFile(fileName, FamilyStatementSubFolderPath, deleteIfExists:=True)
    End Function

    Public Function CreateImmunisationReportFile(fileName As String) As IO.FileInfo
        Return CreateFile(fileName, ImmunisationReportsSubFolderPath, deleteIfExists:=True)
    End Function

    Public Function CreateExcursionConfirmationFile(fileName As String) As IO.FileInfo
        Return CreateFile(fileName, ExcursionConfirmationSubFolderPath, deleteIfExists:=True)
    End Function

End Class
