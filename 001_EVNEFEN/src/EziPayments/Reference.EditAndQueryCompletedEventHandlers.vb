Option Strict Off
Option Explicit On

Namespace EziPayments
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub EditCustomerBankAccountCompletedEventHandler(ByVal sender As Object, ByVal e As EditCustomerBankAccountCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub EditCustomerCreditCardCompletedEventHandler(ByVal sender As Object, ByVal e As EditCustomerCreditCardCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub EditCustomerDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As EditCustomerDetailsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetCustomerDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomerDetailsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetCustomerDetailsV2CompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomerDetailsV2CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetCustomerDetailsXmlStringCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomerDetailsXmlStringCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetCustomerDetailsXmlStringV2CompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomerDetailsXmlStringV2CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetPaymentDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentDetailCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetPaymentDetailPlusNextPaymentInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentDetailPlusNextPaymentInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetPaymentDetailPlusNextPaymentInfoXmlStringCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentDetailPlusNextPaymentInfoXmlStringCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetPaymentDetailV2CompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentDetailV2CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetPaymentDetailXmlStringCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentDetailXmlStringCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetPaymentDetailXmlStringV2CompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentDetailXmlStringV2CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetPaymentStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentStatusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetPaymentsCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetPaymentsExCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentsExCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetPaymentsExXmlStringCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentsExXmlStringCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetPaymentsXmlStringCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentsXmlStringCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetProcessedPaymentsCompletedEventHandler(ByVal sender As Object, ByVal e As GetProcessedPaymentsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetProcessedPaymentsXmlStringCompletedEventHandler(ByVal sender As Object, ByVal e As GetProcessedPaymentsXmlStringCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetScheduledPaymentsCompletedEventHandler(ByVal sender As Object, ByVal e As GetScheduledPaymentsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetScheduledPaymentsV2CompletedEventHandler(ByVal sender As Object, ByVal e As GetScheduledPaymentsV2CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetScheduledPaymentsXmlStringCompletedEventHandler(ByVal sender As Object, ByVal e As GetScheduledPaymentsXmlStringCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub GetScheduledPaymentsXmlStringV2CompletedEventHandler(ByVal sender As Object, ByVal e As GetScheduledPaymentsXmlStringV2CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub IsBsbValidCompletedEventHandler(ByVal sender As Object, ByVal e As IsBsbValidCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub IsSystemLockedCompletedEventHandler(ByVal sender As Object, ByVal e As IsSystemLockedCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub IsSytemLockedCompletedEventHandler(ByVal sender As Object, ByVal e As IsSytemLockedCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub PaymentExchangeVersionCompletedEventHandler(ByVal sender As Object, ByVal e As PaymentExchangeVersionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub ProcessRealtimeCreditCardPaymentCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessRealtimeCreditCardPaymentCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub TestFunctionCompletedEventHandler(ByVal sender As Object, ByVal e As TestFunctionCompletedEventArgs)
    
End Namespace
