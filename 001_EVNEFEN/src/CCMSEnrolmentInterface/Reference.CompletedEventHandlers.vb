' Declares completion-event delegates for five asynchronous enrolment calls: update, query,
' formalise, cancel and create. Each handler receives the sender and an event-args type dedicated
' to that operation. Because the delegate types differ, a handler written for one operation's
' event cannot be attached to another's without changing its signature.
Option Strict On
Option Explicit On


Namespace CCMSEnrolmentInterface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub UpdateEnrolmentCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateEnrolmentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub QueryEnrolmentsCompletedEventHandler(ByVal sender As Object, ByVal e As QueryEnrolmentsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub FormaliseEnrolmentCompletedEventHandler(ByVal sender As Object, ByVal e As FormaliseEnrolmentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub CancelEnrolmentCompletedEventHandler(ByVal sender As Object, ByVal e As CancelEnrolmentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub CreateEnrolmentCompletedEventHandler(ByVal sender As Object, ByVal e As CreateEnrolmentCompletedEventArgs)
    
End Namespace
