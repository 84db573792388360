' Declares the WCF client contract for querying cases, together with the enumerations used in its
' messages and faults. Two operations each have a blocking member and a Task-returning member
' under one SOAP Action, and they exchange wrapper request and response objects through the
' XmlSerializer. The blocking members list the known types the serializer needs, including the
' ISCase array, and declare a Fault detail in the Common namespace. The enums repeat the shapes of
' same-named enums in other namespaces of the program, but each copy is a separate type bound to
' this namespace's contract.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.ServiceModel

Namespace CCMSISCaseV2
    
    ''' <summary>
    ''' Fault category in the Common namespace. Six members are numbered by order from Timeout = 0
    ''' to Other = 5 and are serialized by name, so a category string not listed here cannot be
    ''' deserialized.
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
    ''' ConfigurationName links this interface to the endpoint contract name in configuration, and
    ''' Namespace sets the XML namespace of the operation wrappers. Both must match exactly what the
    ''' service and the configuration use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://api.socialservices.gov.au/CCMS/ISCase", ConfigurationName:="CCMSISCaseV2.IISCase")>  _
    Public Interface IISCase
        
        ''' <summary>
        ''' Blocking case query. ReplyAction "*" accepts any reply action, and a fault carrying a
        ''' Fault detail surfaces as FaultException(Of Fault). The known types, identical to those
        ''' on QueryISCases, let the XmlSerializer handle QueryISCases_Input/Output and ISCase
        ''' arrays in either operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/ISSCase/QueryISInnovativeSolutionsCase", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(Fault), Action:="http://api.socialservices.gov.au/CCMS/ISSCase/QueryISInnovativeSolutionsCase", Name:="Fault", [Namespace]:="http://api.socialservices.gov.au/Common"),  _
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
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Header)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryISCases_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryISCases_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ISCase()))>  _
        Function QueryISInnovativeSolutionsCase(ByVal request As EVNEFEN.CCMSISCaseV2.QueryISInnovativeSolutionsCaseRequest) As EVNEFEN.CCMSISCaseV2.QueryISInnovativeSolutionsCaseResponse
        
        ''' <summary>
        ''' Task-returning form of the query above, joined to it by the same Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/ISSCase/QueryISInnovativeSolutionsCase", ReplyAction:="*")>  _
        Function QueryISInnovativeSolutionsCaseAsync(ByVal request As EVNEFEN.CCMSISCaseV2.QueryISInnovativeSolutionsCaseRequest) As System.Threading.Tasks.Task(Of EVNEFEN.CCMSISCaseV2.QueryISInnovativeSolutionsCaseResponse)
        
        ''' <summary>
        ''' Blocking case-list query. Its attribute set matches the other blocking member in this
        ''' contract, so a change to either list must be made in both places.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/ISSCase/QueryISCases", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(Fault), Action:="http://api.socialservices.gov.au/CCMS/ISSCase/QueryISCases", Name:="Fault", [Namespace]:="http://api.socialservices.gov.au/Common"),  _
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
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Header)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryISCases_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryISCases_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ISCase()))>  _
        Function QueryISCases(ByVal request As EVNEFEN.CCMSISCaseV2.QueryISCasesRequest) As EVNEFEN.CCMSISCaseV2.QueryISCasesResponse
        
        ''' <summary>
        ''' Task-returning form of QueryISCases, sharing its Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/ISSCase/QueryISCases", ReplyAction:="*")>  _
        Function QueryISCasesAsync(ByVal request As EVNEFEN.CCMSISCaseV2.QueryISCasesRequest) As System.Threading.Tasks.Task(Of EVNEFEN.CCMSISCaseV2.QueryISCasesResponse)
        
    End Interface
    
    ''' <summary>
    ''' Message severity, written by member name into the Common namespace. Error is bracketed only
    ''' because it is a keyword.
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
    ''' Transaction outcome with values Success = 0 to Error = 3 by order. On the wire only the
    ''' member name is used.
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
    
    ''' <summary>
    ''' Y/N flag bound to the Common/v2 schema namespace, unlike the two enums above.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common/v2")>  _
    Public Enum stringBYN
        Y
        N
    End Enum
    
End Namespace
