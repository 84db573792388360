''' <summary>
''' Keeps a shared in-memory copy of the CentreSettings table as key/value pairs. Initialise or
''' GetAll loads it from the database, and GetValue reads only that copy. SaveValue writes to the
''' database, then mirrors the change into the copy if it has been loaded.
''' </summary>
Public MustInherit Class CentreSettingsManager


    ''' <summary>
    ''' Stays Nothing until GetAll succeeds, and SaveValue updates it only after it has been loaded.
    ''' </summary>
    Private Shared _allSettings As IDictionary(Of String, Object)

    ''' <summary>
    ''' Gets settings value from database
    ''' </summary>
    ''' <typeparam name="T">The type of value to return</typeparam>
    ''' <param name="key">The name of the value</param>
    ''' <param name="defaultValue">Optional default value (null if not given)</param>
    ''' <returns>Settings value</returns>
    Public Shared Function GetValue(Of T)(key As String, Optional defaultValue As T = Nothing) As T
        Return _allSettings.GetOrDefault(key, defaultValue)
    End Function

    Public Shared Function GetAll(Optional forceRefresh As Boolean = False) As IReadOnlyDictionary(Of String, Object)
        Try
            If _allSettings Is Nothing OrElse forceRefresh Then
                ' Keys become strings through interpolation, and a duplicate SettingsKey makes
                ' ToDictionary throw into the Catch.
                _allSettings = Vars.gblDBConnector.GetDataTable("Select SettingsKey, SettingsValue From CentreSettings") _
                                .AsEnumerable.ToDictionary(Of String, Object)(Function(row) $"{row("SettingsKey")}", Function(row) row("SettingsValue"))
            End If
        Catch ex As Exception
            MsgBox("Try running Update Database routine.")
            ' A failed load returns an empty dictionary and leaves any earlier cache unchanged.
            Return New Dictionary(Of String, Object)
        End Try
        Return _allSettings.AsReadOnly()
    End Function

    Public Shared Sub SaveValue(key As String, value As Object)
        If CInt(Vars.gblDBConnector.GetSQLValue($"Select Count(*) From CentreSettings Where `SettingsKey` = '{key?.EscapeToSql()}'")) = 0 Then
            ' The table stores the value's ToString text while the cache keeps the original
            ' object, so its type can differ after a reload.
            Vars.gblDBConnector.ExecuteNonQuery($"Insert Into CentreSettings (CentreSettingsGuid, CentreGuid, SettingsKey, SettingsValue) Values ('{Guid.NewGuid.ToString()}','{clsCentreDetails.CentreGUID}', '{key?.EscapeToSql()}', '{value?.ToString.EscapeToSql()}')")
            If _allSettings IsNot Nothing Then _allSettings.Add(key, value)
        Else
            Vars.gblDBConnector.ExecuteNonQuery($"Update CentreSettings Set SettingsValue = '{value?.ToString.EscapeToSql()}' Where SettingsKey = '{key?.EscapeToSql()}'")
            If _allSettings IsNot Nothing Then _allSettings(key) = value
        End If
    End Sub

    Public Shared Sub Initialise()
        GetAll(True)
    End Sub


End Class
