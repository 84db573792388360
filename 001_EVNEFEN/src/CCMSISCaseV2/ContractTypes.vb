' Types named by the CCMS v2 IS case service contract (Reference.vb, Reference.ISCaseCarerAndDay.vb); the program
' reaches the v2 services through CCSServiceProxy.CCMS instead, so these carry no members.
Option Strict Off
Option Explicit On

Namespace CCMSISCaseV2

    ''' <summary>
    ''' Declares the IS case contract's data and message types as classes with no members, marked so
    ''' that XmlSerializer or WCF can still map each one to an XML name and namespace. The data
    ''' classes fall into Common, Common v2, the ebm case namespace and the ebo case namespace. The
    ''' Request and Response classes are unwrapped message contracts with empty bodies. Serializing
    ''' any of these types yields an empty element, and deserializing one discards the incoming
    ''' content. The classes share no state and need no call order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Class Fault
    End Class

    ''' <summary>
    ''' Fault and the other Common classes here match CCMSISCaseClaimV2's by both XML name and
    ''' namespace, so an XmlSerializer that sees both sets reports a duplicate type name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Class Header
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Class ProcessedTransaction
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Class ProcessingInstructions
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Class TransactionResult
    End Class

    ''' <summary>
    ''' The Common v2 set here is the same as in the case claim namespace except that it has no
    ''' pagingControlDetailsOutputType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common/v2")>  _
    Public Class consentType
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common/v2")>  _
    Public Class noteType
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common/v2")>  _
    Public Class pagingControlOutputType
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common/v2")>  _
    Public Class sortablePageableType
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common/v2")>  _
    Public Class timeSliceType
    End Class

    ''' <summary>
    ''' The ebm case namespace defines only the Query operation's _Input and _Output classes, which
    ''' matches the single QueryISCases message pair below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebm/ISCase")>  _
    Public Class QueryISCases_Input
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebm/ISCase")>  _
    Public Class QueryISCases_Output
    End Class

    ''' <summary>
    ''' CareHours, SupportHours and ISEnrolment belong to the ebo case namespace, so they are
    ''' separate XML types from the ebm query classes even though the two namespaces share a prefix.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebo/ISCase")>  _
    Public Class CareHours
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebo/ISCase")>  _
    Public Class SupportHours
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebo/ISCase")>  _
    Public Class ISEnrolment
    End Class

    ''' <summary>
    ''' As in the claim contract, IsWrapped:=False with no body members means WCF writes nothing
    ''' beneath the SOAP body for this request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class QueryISCasesRequest
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class QueryISCasesResponse
    End Class

    ''' <summary>
    ''' The Innovative Solutions case query pair has no _Input or _Output class of its own in this
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class QueryISInnovativeSolutionsCaseRequest
    End Class

    ''' <summary>
    ''' The response is declared exactly like the request, so reading it yields an object with no
    ''' data.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class QueryISInnovativeSolutionsCaseResponse
    End Class

End Namespace
