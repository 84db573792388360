' The client of the CCMS diagnostic interface (its Ping types are in Reference.vb).
Option Strict Off
Option Explicit On

Namespace CCMSDiagnosticInterface

    ''' <summary>
    ''' Client for the diagnostic service's single Ping operation. Like the other clients, it sends
    ''' its request object as the bare SOAP body and returns the deserialized reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FaCSIADiagnosticInterface", [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FaCSIADiagnosticInterface
        Inherits Microsoft.Web.Services3.WebServicesClientProtocol

        ''' <summary>
        ''' This client reads its own endpoint setting, separate from the other interfaces, so it
        ''' can point at a different address.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.KM5_CCMSDiagnosticInterface_FaCSIADiagnosticInterface
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:Ping", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function Ping(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal Ping_Input As Ping_Input) As <System.Xml.Serialization.XmlElementAttribute("Ping_Output", [Namespace]:="http://facsia.gov.au/interfaces")> Ping_Output
            ' The string must match the function name so Invoke can find the method's SOAP
            ' attributes.
            Dim results() As Object = Me.Invoke("Ping", New Object() {Ping_Input})
            Return CType(results(0),Ping_Output)
        End Function
    End Class

End Namespace
