Imports System.Runtime.CompilerServices

''' <summary>
''' String helpers used when building SQL text and testing codes.
''' </summary>
Public Module GenericExtensions

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal: O'Brien gives
    ''' O''Brien.
    ''' </summary>
    <Extension>
    Public Function EscapeToSql(value As String) As String
        Return If(value, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' True when the text equals one of the values (case sensitive).
    ''' </summary>
    <Extension>
    Public Function StringIn(value As String, ParamArray values As String()) As Boolean
        Return values IsNot Nothing AndAlso values.Contains(value)
    End Function

    <Extension>
    Public Function StringNotIn(value As String, ParamArray values As String()) As Boolean
        Return Not StringIn(value, values)
    End Function

End Module
