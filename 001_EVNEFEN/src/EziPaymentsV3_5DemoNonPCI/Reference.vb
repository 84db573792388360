Namespace EziPaymentsV3_5DemoNonPCI
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub AddCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As AddCustomerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub AddPaymentCompletedEventHandler(ByVal sender As Object, ByVal e As AddPaymentCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub AddPaymentUniqueCompletedEventHandler(ByVal sender As Object, ByVal e As AddPaymentUniqueCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub ChangeCustomerStatusCompletedEventHandler(ByVal sender As Object, ByVal e As ChangeCustomerStatusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub ChangeScheduledAmountCompletedEventHandler(ByVal sender As Object, ByVal e As ChangeScheduledAmountCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub ChangeScheduledDateCompletedEventHandler(ByVal sender As Object, ByVal e As ChangeScheduledDateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub ClearScheduleCompletedEventHandler(ByVal sender As Object, ByVal e As ClearScheduleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub CreateScheduleCompletedEventHandler(ByVal sender As Object, ByVal e As CreateScheduleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub DeletePaymentCompletedEventHandler(ByVal sender As Object, ByVal e As DeletePaymentCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub EditCustomerDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As EditCustomerDetailsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetBPayCRNCompletedEventHandler(ByVal sender As Object, ByVal e As GetBPayCRNCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetCustomerDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomerDetailsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetCustomerFeesCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomerFeesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetCustomerListCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomerListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetPaymentDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentDetailCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetPaymentDetailPlusNextPaymentInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentDetailPlusNextPaymentInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetPaymentStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentStatusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetPaymentsCompletedEventHandler(ByVal sender As Object, ByVal e As GetPaymentsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub GetScheduledPaymentsCompletedEventHandler(ByVal sender As Object, ByVal e As GetScheduledPaymentsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub IsBsbValidCompletedEventHandler(ByVal sender As Object, ByVal e As IsBsbValidCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub IsSystemLockedCompletedEventHandler(ByVal sender As Object, ByVal e As IsSystemLockedCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub PaymentExchangeVersionCompletedEventHandler(ByVal sender As Object, ByVal e As PaymentExchangeVersionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub ProcessRefundCompletedEventHandler(ByVal sender As Object, ByVal e As ProcessRefundCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")>  _
    Public Delegate Sub TestFunctionCompletedEventHandler(ByVal sender As Object, ByVal e As TestFunctionCompletedEventArgs)
    
End Namespace
