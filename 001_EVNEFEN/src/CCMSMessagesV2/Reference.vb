' Declares the WCF client contract for retrieving messages and the enums its payloads and faults
' use. The single operation has a blocking member and a Task-returning member under one SOAP
' Action. Messages are serialized by the XmlSerializer using the known-type list on the blocking
' member, and service faults arrive as a Fault detail in the Common namespace.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.ServiceModel


Namespace CCMSMessagesV2
    
    ''' <summary>
    ''' Fault category serialized by name in the Common namespace. It has six members valued 0 to 5
    ''' in declaration order.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Enum FaultCategory
        Timeout
        Unreachable
        ValidationError
        UnknownOperation
        InternalServerError
        Other
    End Enum
    
    ''' <summary>
    ''' Namespace fixes the XML namespace of the operation wrappers, and ConfigurationName is the
    ''' contract name client endpoint configuration must use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://api.socialservices.gov.au/CCMS/Messages", ConfigurationName:="CCMSMessagesV2.IMessage")>  _
    Public Interface IMessage
        
        ''' <summary>
        ''' Blocking retrieval. ReplyAction "*" accepts any reply action, a Fault detail surfaces as
        ''' FaultException(Of Fault), and the XmlSerializer relies on the known types listed here,
        ''' which include the paging and header types.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/Messages/RetrieveMessages", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(Fault), Action:="http://api.socialservices.gov.au/CCMS/Messages/RetrieveMessages", Name:="Fault", [Namespace]:="http://api.socialservices.gov.au/Common"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessedTransaction)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(TransactionResult)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlDetailsOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(timeSliceType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(noteType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(consentType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(sortablePageableType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessingInstructions)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Header))>  _
        Function RetrieveMessages(ByVal request As EVNEFEN.CCMSMessagesV2.RetrieveMessagesRequest) As EVNEFEN.CCMSMessagesV2.RetrieveMessagesResponse
        
        ''' <summary>
        ''' Task-returning form of RetrieveMessages. It shares the Action, so both map to one wire
        ''' operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/Messages/RetrieveMessages", ReplyAction:="*")>  _
        Function RetrieveMessagesAsync(ByVal request As EVNEFEN.CCMSMessagesV2.RetrieveMessagesRequest) As System.Threading.Tasks.Task(Of EVNEFEN.CCMSMessagesV2.RetrieveMessagesResponse)
        
    End Interface
    
    ''' <summary>
    ''' Severity by name in the Common namespace. Error is bracketed only as a keyword escape.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Enum MessageLevel
        Debug
        Information
        Warning
        [Error]
    End Enum
    
    ''' <summary>
    ''' Transaction outcome, Success = 0 to Error = 3. It is sent by name, not number.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Enum TransactionStatusCode
        Success
        Warning
        Failed
        [Error]
    End Enum
    
End Namespace
