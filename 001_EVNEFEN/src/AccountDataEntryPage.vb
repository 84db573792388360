''' <summary>
''' Holds a start/end week pair and a financial start/end week pair, all as strings.
''' </summary>
Public Structure AccountDataEntryPage
    Public StartWeek As String
    Public EndWeek As String
    Public FinancialStartWeek As String
    Public FinancialEndWeek As String
End Structure
