Namespace EziPaymentsV3_5Demo
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub AddBankDebitCompletedEventHandler(ByVal sender As Object, ByVal e As AddBankDebitCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub AddCardDebitCompletedEventHandler(ByVal sender As Object, ByVal e As AddCardDebitCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub EditCustomerBankAccountCompletedEventHandler(ByVal sender As Object, ByVal e As EditCustomerBankAccountCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub EditCustomerCreditCardCompletedEventHandler(ByVal sender As Object, ByVal e As EditCustomerCreditCardCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetCustomerAccountDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomerAccountDetailsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub ProcessRealtimeCreditCardPaymentCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessRealtimeCreditCardPaymentCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub ProcessRealtimeTokenPaymentCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessRealtimeTokenPaymentCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub TestFunctionCompletedEventHandler(ByVal sender As Object, ByVal e As TestFunctionCompletedEventArgs)
    
End Namespace
