Imports System.Data.OleDb

''' <summary>
''' The database structure version (CentreDetails.DatabaseVersion) against the program's
''' DefaultDatabaseVersion. Each call first points gblDBConnector and the connection strings at the
''' company file's database.
''' </summary>
Public Class DataStructure

    ''' <summary>
    ''' "No CentreDetails" for a database without a centre (a new database), "No" for an older
    ''' database, which is brought up to date here (structure update, then the version), "Yes" for
    ''' a current one.
    ''' </summary>
    Public Function CheckDBVersion() As String
        Connect()
        Dim version As Object = Nothing
        Try
            version = gblDBConnector.GetSQLValue("Select top 1 DatabaseVersion From CentreDetails")
        Catch ex As OleDbException
            ' no CentreDetails table yet
        End Try
        If version Is Nothing Then Return "No CentreDetails"
        If DecCheck(version) < DefaultDatabaseVersion Then
            frmUpdateDataStructure.ShowDialog()
            UpdateDBVersion()
            Return "No"
        End If
        Return "Yes"
    End Function

    ''' <summary>Records that the database now has the program's structure version.</summary>
    Public Sub UpdateDBVersion()
        If gblDBConnector Is Nothing Then Connect()
        SetVersion("Update CentreDetails Set DatabaseVersion = ?", DefaultDatabaseVersion)
    End Sub

    ''' <summary>
    ''' Sets the stored version just below the program's, so that the next start finds an older
    ''' database and runs the structure update. It runs while start-up is already failing, so its
    ''' own errors are not reported.
    ''' </summary>
    Public Shared Sub WindBackDBVersion()
        Try
            If gblDBConnector Is Nothing Then Connect()
            SetVersion("Update CentreDetails Set DatabaseVersion = ? Where DatabaseVersion >= ?", DefaultDatabaseVersion - 0.01D, DefaultDatabaseVersion - 0.01D)
        Catch ex As Exception
        End Try
    End Sub

    Private Shared Sub SetVersion(sql As String, ParamArray values As Object())
        Dim cmd = gblDBConnector.GetCommand()
        cmd.CommandText = sql
        For Each v In values
            cmd.Parameters.Add(gblDBConnector.GetParameter("DatabaseVersion", v))
        Next
        gblDBConnector.ExecuteNonQuery(cmd, Nothing)
    End Sub

    Private Shared Sub Connect()
        Dim database = DBManager.GetDatabase(gblXMLDB)
        If database IsNot Nothing Then
            gblDBConnector = CType(database, AccessDB)
            gblXMLDB.MainConnectionString = gblDBConnector.GetConnectionString
            gblConnectionString = gblXMLDB.MainConnectionString
        End If
    End Sub

End Class
