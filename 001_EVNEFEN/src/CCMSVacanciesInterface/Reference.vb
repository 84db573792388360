' Declares the completion-handler signature for asynchronous UpdateCareProvidedandVacancies calls
' on a System.Web.Services proxy.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CCMSVacanciesInterface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Delegate Sub UpdateCareProvidedandVacanciesCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCareProvidedandVacanciesCompletedEventArgs)
    
End Namespace
