' Defines the completion-callback signatures for event-based asynchronous calls on a
' System.Web.Services proxy for the case-claim service. Each delegate takes the sender object and
' an event-args type specific to one operation. The four operations match those of the WCF
' case-claim contract elsewhere in the program.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CCMSISSCaseClaimInterface
    
    ''' <summary>
    ''' A handler of this type is attached to the completion event of one query call and receives
    ''' that call's outcome through its args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub QueryISInnovativeSolutionsCaseClaimCompletedEventHandler(ByVal sender As Object, ByVal e As QueryISInnovativeSolutionsCaseClaimCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub CreateISCaseClaimCompletedEventHandler(ByVal sender As Object, ByVal e As CreateISCaseClaimCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub QueryISCaseClaimCompletedEventHandler(ByVal sender As Object, ByVal e As QueryISCaseClaimCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub CancelISCaseClaimCompletedEventHandler(ByVal sender As Object, ByVal e As CancelISCaseClaimCompletedEventArgs)
    
End Namespace
