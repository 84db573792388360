' Types named by the CCMS v2 IS case claim service contract (Reference.vb); the program reaches the
' v2 services through CCSServiceProxy.CCMS instead, so these carry no members.
Option Strict Off
Option Explicit On

Namespace CCMSISCaseClaimV2

    ''' <summary>
    ''' Declares the IS case claim contract's data and message types as classes with no members, so
    ''' code that names them compiles and XmlSerializer or WCF can still map each one to an XML name
    ''' and namespace. The data classes carry Serializable and XmlType and fall into four XML
    ''' namespace groups: Common, Common v2, the ebm case claim namespace and the ebo case claim
    ''' namespace. The Request and Response classes carry only an unwrapped MessageContract. With no
    ''' fields or properties, an instance serializes to an empty element, and XML read into one
    ''' keeps none of its content, since XmlSerializer skips unknown child elements. The classes
    ''' share no state and need no call order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Class Fault
    End Class

    ''' <summary>
    ''' XmlType gives no TypeName, so the XML type name is the class name itself; renaming any class
    ''' here changes the name it is written and matched under. These Common classes also share name
    ''' and namespace with the same-named classes in CCMSISCaseV2, so an XmlSerializer whose type
    ''' set reaches both CLR types fails with a duplicate type name error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Class Header
    End Class

    ''' <summary>
    ''' ProcessedTransaction, ProcessingInstructions and TransactionResult share the Common
    ''' namespace with Fault and Header, so the same naming conflict applies to each of them.
    ''' </summary>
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
    ''' From here the namespace switches to the versioned Common v2 URI, which makes these classes
    ''' distinct XML types from anything in the plain Common namespace. Their lower-case names stay
    ''' as written because they double as the XML type names.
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

    ''' <summary>
    ''' pagingControlDetailsOutputType exists only in this namespace; the IS case namespace declares
    ''' the other paging classes but not this one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common/v2")>  _
    Public Class pagingControlDetailsOutputType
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
    ''' The ebm namespace holds one _Input and one _Output class for each of the Cancel, Create and
    ''' Query operations; moving a class to another namespace would stop it matching elements
    ''' qualified with this URI.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebm/ISCaseClaim")>  _
    Public Class CancelISCaseClaim_Input
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebm/ISCaseClaim")>  _
    Public Class CancelISCaseClaim_Output
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebm/ISCaseClaim")>  _
    Public Class CreateISCaseClaim_Input
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebm/ISCaseClaim")>  _
    Public Class CreateISCaseClaim_Output
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebm/ISCaseClaim")>  _
    Public Class QueryISCaseClaim_Input
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebm/ISCaseClaim")>  _
    Public Class QueryISCaseClaim_Output
    End Class

    ''' <summary>
    ''' These three classes use the ebo case claim namespace rather than the ebm one, so they are
    ''' separate XML types from the _Input and _Output classes even though they also concern case
    ''' claims.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebo/ISCaseClaim")>  _
    Public Class ISCaseClaim
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebo/ISCaseClaim")>  _
    Public Class ISInnovativeSolutionsCaseClaim
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/ebo/ISCaseClaim")>  _
    Public Class NewISCaseClaim
    End Class

    ''' <summary>
    ''' IsWrapped:=False makes WCF write body members straight under the SOAP body with no wrapper
    ''' element; because the class declares no MessageBodyMember or MessageHeader members, the
    ''' message carries an empty body. Unlike the data classes above, these carry neither
    ''' Serializable nor XmlType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class CancelISCaseClaimRequest
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class CancelISCaseClaimResponse
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class CreateISCaseClaimRequest
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class CreateISCaseClaimResponse
    End Class

    ''' <summary>
    ''' Each operation has a Request and a Response class, and every one of them is declared the
    ''' same way as the Cancel pair.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class QueryISCaseClaimRequest
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class QueryISCaseClaimResponse
    End Class

    ''' <summary>
    ''' The Innovative Solutions query pair has no matching _Input or _Output class in this
    ''' namespace, unlike Cancel, Create and Query.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class QueryISInnovativeSolutionsCaseClaimRequest
    End Class

    ''' <summary>
    ''' As with every message class here, the response body is empty, so nothing in it can be read
    ''' back into program data.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class QueryISInnovativeSolutionsCaseClaimResponse
    End Class

End Namespace
