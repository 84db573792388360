' Declares the single completion-event delegate for the diagnostic service's asynchronous Ping
' call.
Option Strict On
Option Explicit On


Namespace CCMSDiagnosticInterface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub PingCompletedEventHandler(ByVal sender As Object, ByVal e As PingCompletedEventArgs)
    
End Namespace
