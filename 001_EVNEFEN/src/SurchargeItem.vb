''' <summary>
''' Carries the child, family, date, amount and text fields that AddSurchargeRecord writes as one
''' surcharge transaction.
''' </summary>
Public Class SurchargeItem

    Public Property ChildGuid As String
    Public Property FamilyGuid As String

    Public Property TransDate As Date
    Public Property Amount As Decimal

    Public Property EntryGuid As String
    Public Property Description As String
    Public Property Comments As String

End Class
