' Declares completion-event delegates for the asynchronous query, cancel and create EntlAdjust
' calls of this web service client. Each delegate pairs the sender with its own event-args type,
' so handlers for different operations are not interchangeable.
Option Strict On
Option Explicit On


Namespace CCMSCPOFRInterface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub QueryEntlAdjustCompletedEventHandler(ByVal sender As Object, ByVal e As QueryEntlAdjustCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub CancelEntlAdjustCompletedEventHandler(ByVal sender As Object, ByVal e As CancelEntlAdjustCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub CreateEntlAdjustCompletedEventHandler(ByVal sender As Object, ByVal e As CreateEntlAdjustCompletedEventArgs)
    
End Namespace
