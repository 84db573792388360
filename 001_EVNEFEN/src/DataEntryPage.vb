''' <summary>
''' Has the same fields as AccountDataEntryPage: two week ranges held as strings.
''' </summary>
Public Structure DataEntryPage
    Public StartWeek As String
    Public EndWeek As String
    Public FinancialStartWeek As String
    Public FinancialEndWeek As String
End Structure
