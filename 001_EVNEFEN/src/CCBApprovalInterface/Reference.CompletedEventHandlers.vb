' Declares the completion-event delegate types for four asynchronous calls of the CCB approval web
' service client: profile updates, personnel updates, fee updates and approval queries. Each
' handler receives the sender and an event-args type of its own, which carries that call's result
' once it finishes, so a handler written for one operation cannot be attached to another's event.
Option Strict On
Option Explicit On


Namespace CCBApprovalInterface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub UpdateProfileCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateProfileCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub UpdatePersonnelCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePersonnelCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub QueryCCBApprovalCompletedEventHandler(ByVal sender As Object, ByVal e As QueryCCBApprovalCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub UpdateFeesCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFeesCompletedEventArgs)
    
End Namespace
