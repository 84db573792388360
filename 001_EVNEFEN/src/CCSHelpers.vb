Public NotInheritable Class CCSHelpers

    Private Sub New()
    End Sub

    ''' <summary>
    ''' A time of day written as HH:mm or HH:mm:ss; zero when the text is empty or unreadable.
    ''' </summary>
    Public Shared Function ParseHours(value As String) As TimeSpan
        Dim result As TimeSpan
        If TimeSpan.TryParse(If(value, "").Trim, result) Then Return result
        Return TimeSpan.Zero
    End Function

    ''' <summary>
    ''' The time from start to finish; zero when finish is not after start.
    ''' </summary>
    Public Shared Function CalculateHours(startTime As TimeSpan, endTime As TimeSpan) As TimeSpan
        Return If(endTime > startTime, endTime - startTime, TimeSpan.Zero)
    End Function

End Class
