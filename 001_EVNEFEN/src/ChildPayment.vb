''' <summary>
''' One child's share of a family payment being uploaded to EziDebit, with the grid row it came
''' from (its Status column shows the outcome).
''' </summary>
Public Class ChildPayment
    Public Property ChildID As Integer
    Public Property FamilyID As Integer
    Public Property UploadAmount As Decimal
    Public Property Row As DataRow
End Class
