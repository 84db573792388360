' The client of the CCMS message interface (its RetrieveMessages types are in Reference.vb).
Option Strict Off
Option Explicit On

Namespace CCMSMessageInterface

    ''' <summary>
    ''' Blocking client with one operation. It follows the same request and reply path as the other
    ''' interface clients, through the WSE client base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FaCSIAMessageInterface", [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FaCSIAMessageInterface
        Inherits Microsoft.Web.Services3.WebServicesClientProtocol

        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings at construction; assigning Url later
            ' overrides it for this instance.
            Me.Url = My.MySettings.Default.KM5_CCMSMessageInterface_FaCSIAMessageInterface
        End Sub

        ''' <summary>
        ''' Bare document/literal: the RetrieveMessages_Input object is the body element itself,
        ''' with no operation wrapper around it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:RetrieveMessages", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function RetrieveMessages(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal RetrieveMessages_Input As RetrieveMessages_Input) As <System.Xml.Serialization.XmlElementAttribute("RetrieveMessages_Output", [Namespace]:="http://facsia.gov.au/interfaces")> RetrieveMessages_Output
            ' Invoke posts the request and deserializes the reply; a SOAP fault is thrown as a
            ' SoapException, and results(0) holds the reply element.
            Dim results() As Object = Me.Invoke("RetrieveMessages", New Object() {RetrieveMessages_Input})
            Return CType(results(0),RetrieveMessages_Output)
        End Function
    End Class

End Namespace
