''' <summary>
''' Holds a bank account number, a credit card number and a flag marking bank accounts.
''' </summary>
Public Class EziDebitUpdatePayload

    Public Property IsBankAccount As Boolean

    Public Property BankAccountNumber As String

    Public Property CreditCardNumber As String

End Class
