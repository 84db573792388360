Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EziPayments
    
    ''' <summary>
    ''' Handler for completion of an AddCustomer call. The customer-status and debit-detail
    ''' delegates below follow the same sender-plus-args shape.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub AddCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As AddCustomerCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub ChangeCustomerStatusCompletedEventHandler(ByVal sender As Object, ByVal e As ChangeCustomerStatusCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub AddBankDebitCompletedEventHandler(ByVal sender As Object, ByVal e As AddBankDebitCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub AddCardDebitCompletedEventHandler(ByVal sender As Object, ByVal e As AddCardDebitCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers from here to ClearSchedule cover the schedule operations. Each receives only its
    ''' own operation's args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub CreateScheduleCompletedEventHandler(ByVal sender As Object, ByVal e As CreateScheduleCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub ChangeScheduledAmountCompletedEventHandler(ByVal sender As Object, ByVal e As ChangeScheduledAmountCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub ChangeScheduledDateCompletedEventHandler(ByVal sender As Object, ByVal e As ChangeScheduledDateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub ClearScheduleCompletedEventHandler(ByVal sender As Object, ByVal e As ClearScheduleCompletedEventArgs)
    
    ''' <summary>
    ''' Completion handlers for adding and deleting a single payment.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub AddPaymentCompletedEventHandler(ByVal sender As Object, ByVal e As AddPaymentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub DeletePaymentCompletedEventHandler(ByVal sender As Object, ByVal e As DeletePaymentCompletedEventArgs)
    
    ''' <summary>
    ''' V2 schedule handlers. Their args types differ from the non-V2 ones, so a handler written for
    ''' ChangeScheduledAmount cannot be attached to ChangeScheduledAmountV2 without changing its
    ''' parameter type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub ChangeScheduledAmountV2CompletedEventHandler(ByVal sender As Object, ByVal e As ChangeScheduledAmountV2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub CreateScheduleV2CompletedEventHandler(ByVal sender As Object, ByVal e As CreateScheduleV2CompletedEventArgs)
    
    ''' <summary>
    ''' Completion handler for ClearScheduleV2, kept separate from the non-V2 ClearSchedule handler
    ''' above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub ClearScheduleV2CompletedEventHandler(ByVal sender As Object, ByVal e As ClearScheduleV2CompletedEventArgs)
    
End Namespace
