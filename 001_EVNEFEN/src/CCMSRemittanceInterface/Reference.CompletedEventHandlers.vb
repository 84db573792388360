' Defines the completion-handler signatures for asynchronous QueryRemittance and QueryPayments
' calls on a System.Web.Services remittance proxy. Each delegate pairs the sender with an args
' type specific to its operation.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CCMSRemittanceInterface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub QueryRemittanceCompletedEventHandler(ByVal sender As Object, ByVal e As QueryRemittanceCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub QueryPaymentsCompletedEventHandler(ByVal sender As Object, ByVal e As QueryPaymentsCompletedEventArgs)
    
End Namespace
