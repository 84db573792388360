' Defines the completion-callback signatures for event-based asynchronous calls on a
' System.Web.Services proxy for the case service. There is one delegate per operation, each
' pairing the sender with an operation-specific args type.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CCMSISSCaseInterface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub QueryISInnovativeSolutionsCaseCompletedEventHandler(ByVal sender As Object, ByVal e As QueryISInnovativeSolutionsCaseCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub QueryISCasesCompletedEventHandler(ByVal sender As Object, ByVal e As QueryISCasesCompletedEventArgs)
    
End Namespace
