''' <summary>
''' Gives the database object for the company file's database type. Only Access databases
''' ("ACCDB") are known; Nothing is returned when the file cannot be opened, so callers keep the
''' connector they had.
''' </summary>
Public Class DBManager
    Public Shared Function GetDatabase(xml As XMLDBNEW) As IDatabase
        If xml Is Nothing OrElse Not String.Equals(xml.DatabaseType, "ACCDB", StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Dim db As New AccessDB(xml)
        If Not db.Connect() Then Return Nothing
        Return db
    End Function
End Class
