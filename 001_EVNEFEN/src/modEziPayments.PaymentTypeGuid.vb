Partial Module modEziPayments

    ''' <summary>
    ''' The ClassificationsGuid of the "Ezi Debit Payment" payment type (created when missing, as
    ''' GetEziDebitPaymentTypeID does).
    ''' </summary>
    Public Function GetEziDebitPaymentTypeGuid() As String
        Dim typeId As Integer = GetEziDebitPaymentTypeID()
        Return dbNullCheck(gblDBConnector.GetSQLValue("Select ClassificationsGuid From Classifications Where ID = " & typeId))
    End Function

End Module
