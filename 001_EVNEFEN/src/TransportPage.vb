''' <summary>
''' Holds a start week and an end week as strings, with no financial weeks.
''' </summary>
Public Structure TransportPage
    Public StartWeek As String
    Public EndWeek As String
End Structure
