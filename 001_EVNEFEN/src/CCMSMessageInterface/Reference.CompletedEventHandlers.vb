' Declares the completion-handler signature for asynchronous RetrieveMessages calls on a
' System.Web.Services message proxy.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CCMSMessageInterface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub RetrieveMessagesCompletedEventHandler(ByVal sender As Object, ByVal e As RetrieveMessagesCompletedEventArgs)
    
End Namespace
