' Declares the WCF client contract for the case-claim service and the shared enumerations its
' messages use. Each of the four operations appears twice, as a blocking method and a
' Task-returning method that carry the same SOAP Action, so a proxy built from this interface can
' call either form of one wire operation. Request and response wrapper objects go through the
' XmlSerializer, which learns every type that can appear in a message from the known-type list on
' each blocking method. Service faults are declared as a Fault element in the Common namespace,
' and the enums below are written to XML by member name.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.ServiceModel

Namespace CCMSISCaseClaimV2
    
    ''' <summary>
    ''' The contract Namespace sets the XML namespace of the operation wrappers, and
    ''' ConfigurationName is the contract name a client endpoint in configuration must give to bind
    ''' to this interface. Changing either value breaks message matching or the existing endpoint
    ''' configuration.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://api.socialservices.gov.au/CCMS/ISCaseClaim", ConfigurationName:="CCMSISCaseClaimV2.IISCaseClaim")>  _
    Public Interface IISCaseClaim
        
        ''' <summary>
        ''' Blocking query operation. The Action string must equal the one the service dispatches
        ''' on, and ReplyAction "*" lets the client accept a reply with any action header. A SOAP
        ''' fault whose detail is a Fault element surfaces as FaultException(Of Fault), and
        ''' SupportFaults makes that detail go through the XmlSerializer as well. The known-type
        ''' list is identical on all four blocking members, so a type added to the messages,
        ''' including the ISInnovativeSolutionsCaseClaim() and ISCaseClaim() arrays, must be added
        ''' to every list.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/ISCaseClaim/QueryISInnovativeSolutionsCaseClaim", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(Fault), Action:="http://api.socialservices.gov.au/CCMS/ISCaseClaim/QueryISInnovativeSolutionsCaseClaim", Name:="Fault", [Namespace]:="http://api.socialservices.gov.au/Common"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessedTransaction)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(TransactionResult)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(NewISCaseClaim)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlDetailsOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(timeSliceType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(noteType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(consentType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(sortablePageableType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CancelISCaseClaim_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CancelISCaseClaim_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryISCaseClaim_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryISCaseClaim_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CreateISCaseClaim_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CreateISCaseClaim_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessingInstructions)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Header)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ISInnovativeSolutionsCaseClaim())),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ISCaseClaim()))>  _
        Function QueryISInnovativeSolutionsCaseClaim(ByVal request As EVNEFEN.CCMSISCaseClaimV2.QueryISInnovativeSolutionsCaseClaimRequest) As EVNEFEN.CCMSISCaseClaimV2.QueryISInnovativeSolutionsCaseClaimResponse
        
        ''' <summary>
        ''' Task-returning form of the query above. It shares that method's Action, so the two form
        ''' one wire operation, and the formatter, fault and known-type attributes are declared only
        ''' on the blocking member.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/ISCaseClaim/QueryISInnovativeSolutionsCaseClaim", ReplyAction:="*")>  _
        Function QueryISInnovativeSolutionsCaseClaimAsync(ByVal request As EVNEFEN.CCMSISCaseClaimV2.QueryISInnovativeSolutionsCaseClaimRequest) As System.Threading.Tasks.Task(Of EVNEFEN.CCMSISCaseClaimV2.QueryISInnovativeSolutionsCaseClaimResponse)
        
        ''' <summary>
        ''' Blocking create operation. The request travels wrapped in CreateISCaseClaimRequest and
        ''' the reply arrives in CreateISCaseClaimResponse. Its known types include NewISCaseClaim
        ''' and the Create input and output types. Because the list is the same as on every other
        ''' operation, any of these types can be deserialized in any of the four operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/ISCaseClaim/CreateISCaseClaim", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(Fault), Action:="http://api.socialservices.gov.au/CCMS/ISCaseClaim/CreateISCaseClaim", Name:="Fault", [Namespace]:="http://api.socialservices.gov.au/Common"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessedTransaction)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(TransactionResult)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(NewISCaseClaim)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlDetailsOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(timeSliceType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(noteType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(consentType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(sortablePageableType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CancelISCaseClaim_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CancelISCaseClaim_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryISCaseClaim_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryISCaseClaim_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CreateISCaseClaim_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CreateISCaseClaim_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessingInstructions)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Header)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ISInnovativeSolutionsCaseClaim())),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ISCaseClaim()))>  _
        Function CreateISCaseClaim(ByVal request As EVNEFEN.CCMSISCaseClaimV2.CreateISCaseClaimRequest) As EVNEFEN.CCMSISCaseClaimV2.CreateISCaseClaimResponse
        
        ''' <summary>
        ''' Task-returning form of the create operation, tied to it by the identical Action string.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/ISCaseClaim/CreateISCaseClaim", ReplyAction:="*")>  _
        Function CreateISCaseClaimAsync(ByVal request As EVNEFEN.CCMSISCaseClaimV2.CreateISCaseClaimRequest) As System.Threading.Tasks.Task(Of EVNEFEN.CCMSISCaseClaimV2.CreateISCaseClaimResponse)
        
        ''' <summary>
        ''' Blocking query-by-claim operation with the same fault and XmlSerializer settings as the
        ''' others. A change to the fault namespace or to the known types has to be made on all four
        ''' blocking members together.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/ISCaseClaim/QueryISCaseClaim", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(Fault), Action:="http://api.socialservices.gov.au/CCMS/ISCaseClaim/QueryISCaseClaim", Name:="Fault", [Namespace]:="http://api.socialservices.gov.au/Common"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessedTransaction)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(TransactionResult)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(NewISCaseClaim)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlDetailsOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(timeSliceType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(noteType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(consentType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(sortablePageableType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CancelISCaseClaim_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CancelISCaseClaim_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryISCaseClaim_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryISCaseClaim_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CreateISCaseClaim_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CreateISCaseClaim_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessingInstructions)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Header)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ISInnovativeSolutionsCaseClaim())),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ISCaseClaim()))>  _
        Function QueryISCaseClaim(ByVal request As EVNEFEN.CCMSISCaseClaimV2.QueryISCaseClaimRequest) As EVNEFEN.CCMSISCaseClaimV2.QueryISCaseClaimResponse
        
        ''' <summary>
        ''' Task-returning form of QueryISCaseClaim, sharing its Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/ISCaseClaim/QueryISCaseClaim", ReplyAction:="*")>  _
        Function QueryISCaseClaimAsync(ByVal request As EVNEFEN.CCMSISCaseClaimV2.QueryISCaseClaimRequest) As System.Threading.Tasks.Task(Of EVNEFEN.CCMSISCaseClaimV2.QueryISCaseClaimResponse)
        
        ''' <summary>
        ''' Blocking cancel operation. It uses the CancelISCaseClaimRequest/Response wrappers, and a
        ''' service-side rejection arrives as a Fault detail rather than a normal reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/ISCaseClaim/CancelISCaseClaim", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(Fault), Action:="http://api.socialservices.gov.au/CCMS/ISCaseClaim/CancelISCaseClaim", Name:="Fault", [Namespace]:="http://api.socialservices.gov.au/Common"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessedTransaction)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(TransactionResult)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(NewISCaseClaim)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlDetailsOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(timeSliceType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(noteType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(consentType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(sortablePageableType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CancelISCaseClaim_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CancelISCaseClaim_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryISCaseClaim_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryISCaseClaim_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CreateISCaseClaim_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(CreateISCaseClaim_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessingInstructions)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Header)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ISInnovativeSolutionsCaseClaim())),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ISCaseClaim()))>  _
        Function CancelISCaseClaim(ByVal request As EVNEFEN.CCMSISCaseClaimV2.CancelISCaseClaimRequest) As EVNEFEN.CCMSISCaseClaimV2.CancelISCaseClaimResponse
        
        ''' <summary>
        ''' Task-returning form of CancelISCaseClaim, sharing its Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/ISCaseClaim/CancelISCaseClaim", ReplyAction:="*")>  _
        Function CancelISCaseClaimAsync(ByVal request As EVNEFEN.CCMSISCaseClaimV2.CancelISCaseClaimRequest) As System.Threading.Tasks.Task(Of EVNEFEN.CCMSISCaseClaimV2.CancelISCaseClaimResponse)
        
    End Interface
    
    ''' <summary>
    ''' Severity of messages in the Common namespace. The XmlSerializer writes the member name as
    ''' element text, so renaming a member changes the wire value, and a name in a reply that is not
    ''' listed here makes deserialization throw.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Enum MessageLevel
        Debug
        Information
        Warning
        ''' <summary>
        ''' Bracketed because Error is a Visual Basic keyword. The brackets are not part of the
        ''' name, so it still serializes as "Error".
        ''' </summary>
        [Error]
    End Enum
    
    ''' <summary>
    ''' Transaction outcome in the Common namespace. Member order gives the underlying values
    ''' Success = 0 through Error = 3, which matter only to code that converts to an integer, since
    ''' the wire form is the name.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Enum TransactionStatusCode
        Success
        Warning
        Failed
        ''' <summary>
        ''' Bracketed keyword escape again; the serialized text is "Error".
        ''' </summary>
        [Error]
    End Enum
    
    ''' <summary>
    ''' Yes/no flag in the Common/v2 namespace rather than Common, so it matches a schema type
    ''' declared under v2. Values travel as the literal letters Y and N.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common/v2")>  _
    Public Enum stringBYN
        Y
        N
    End Enum
    
End Namespace
