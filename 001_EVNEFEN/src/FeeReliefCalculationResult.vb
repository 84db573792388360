' Holds an amount, starting at zero, for one child and family in one year-week.
Option Strict On

Imports KindyManager.Shared.Model

Public Class FeeReliefCalculationResult

    Public Property YearWeek As String
    Public Property Amount As Decimal = 0D
    Public Property ChildGuid As String
    Public Property FamilyGuid As String

End Class
