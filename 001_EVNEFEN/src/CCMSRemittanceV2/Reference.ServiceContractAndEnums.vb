' Declares the WCF client contract for querying remittances and payments, and the enums its
' messages and faults use. Each of the two operations has a blocking member and a Task-returning
' member that share one SOAP Action, so both forms reach the same wire operation. Messages go
' through the XmlSerializer, which learns the payload types from the known-type lists on the
' blocking members, including the Payment array. Service faults arrive as a Fault detail in the
' Common namespace.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.ServiceModel

Namespace CCMSRemittanceV2
    
    ''' <summary>
    ''' Fault category in the Common namespace, serialized by member name. It has six members valued
    ''' 0 (Timeout) to 5 (Other) in declaration order.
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
    ''' Namespace sets the XML namespace of the wrappers, and ConfigurationName is the contract name
    ''' an endpoint in configuration must name to use this interface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://api.socialservices.gov.au/CCMS/Remittance", ConfigurationName:="CCMSRemittanceV2.IRemittance")>  _
    Public Interface IRemittance
        
        ''' <summary>
        ''' Blocking remittance query. Its known types include QueryPayments_Input/Output and
        ''' Payment() even though it is the remittance operation, because both blocking members
        ''' carry the same list. A type added for one operation must therefore be added to both
        ''' lists.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/Remittance/QueryRemittance", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(Fault), Action:="http://api.socialservices.gov.au/CCMS/Remittance/QueryRemittance", Name:="Fault", [Namespace]:="http://api.socialservices.gov.au/Common"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessedTransaction)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(TransactionResult)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlDetailsOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(timeSliceType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(noteType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(consentType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(sortablePageableType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryPayments_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryPayments_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessingInstructions)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Header)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Payment()))>  _
        Function QueryRemittance(ByVal request As EVNEFEN.CCMSRemittanceV2.QueryRemittanceRequest) As EVNEFEN.CCMSRemittanceV2.QueryRemittanceResponse
        
        ''' <summary>
        ''' Task-returning form of QueryRemittance. The shared Action makes the two one operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/Remittance/QueryRemittance", ReplyAction:="*")>  _
        Function QueryRemittanceAsync(ByVal request As EVNEFEN.CCMSRemittanceV2.QueryRemittanceRequest) As System.Threading.Tasks.Task(Of EVNEFEN.CCMSRemittanceV2.QueryRemittanceResponse)
        
        ''' <summary>
        ''' Blocking payments query. A rejection by the service surfaces as FaultException(Of Fault)
        ''' with a detail deserialized by the XmlSerializer, because SupportFaults is set.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/Remittance/QueryPayments", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(Fault), Action:="http://api.socialservices.gov.au/CCMS/Remittance/QueryPayments", Name:="Fault", [Namespace]:="http://api.socialservices.gov.au/Common"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessedTransaction)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(TransactionResult)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlDetailsOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(timeSliceType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(noteType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(consentType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(sortablePageableType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(pagingControlOutputType)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryPayments_Output)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(QueryPayments_Input)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(ProcessingInstructions)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Header)),  _
         System.ServiceModel.ServiceKnownTypeAttribute(GetType(Payment()))>  _
        Function QueryPayments(ByVal request As EVNEFEN.CCMSRemittanceV2.QueryPaymentsRequest) As EVNEFEN.CCMSRemittanceV2.QueryPaymentsResponse
        
        ''' <summary>
        ''' Task-returning form of QueryPayments, sharing its Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/Remittance/QueryPayments", ReplyAction:="*")>  _
        Function QueryPaymentsAsync(ByVal request As EVNEFEN.CCMSRemittanceV2.QueryPaymentsRequest) As System.Threading.Tasks.Task(Of EVNEFEN.CCMSRemittanceV2.QueryPaymentsResponse)
        
    End Interface
    
    ''' <summary>
    ''' Severity by member name in the Common namespace. The brackets around Error only escape the
    ''' keyword.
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
    ''' Transaction outcome with values Success = 0 to Error = 3 by order. The wire form is the
    ''' name, so a renamed member no longer matches replies.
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
