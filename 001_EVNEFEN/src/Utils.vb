Imports System.Text.RegularExpressions

Public NotInheritable Class Utils

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Closes the program and starts it again (after a setting that is read at start-up changed).
    ''' </summary>
    Public Shared Sub Restart()
        Application.Restart()
    End Sub

    ''' <summary>
    ''' The name without the characters a file name cannot hold (\ / : * ? " &lt; &gt; |).
    ''' </summary>
    Public Shared Function RemoveSpecialCharacters(fileName As String) As String
        Return Regex.Replace(If(fileName, ""), "[\\/:*?""<>|]", "")
    End Function

    ''' <summary>
    ''' The value cut (not rounded) to the number of decimals: 12.349 to 2 gives 12.34.
    ''' </summary>
    Public Shared Function Truncate(value As Decimal, decimals As Integer) As Decimal
        Dim factor As Decimal = CDec(Math.Pow(10, decimals))
        Return Math.Truncate(value * factor) / factor
    End Function

End Class
