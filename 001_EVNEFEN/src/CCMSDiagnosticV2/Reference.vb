' Defines the client-side contract for the CCMS diagnostic service: enums placed in the shared
' Common XML namespace, and a WCF service interface that exposes Ping. The enums are written to
' XML by member name, so renaming a member changes the text sent to or accepted from the service.
' Ping comes in a blocking form and a Task-based form, and it uses XmlSerializer rather than the
' data contract serializer.
Option Strict On
Option Explicit On


Namespace CCMSDiagnosticV2
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Enum MessageLevel
        
        Debug
        
        Information
        
        Warning
        
        ''' <summary>
        ''' Bracketed because Error is a Visual Basic keyword; it is still serialized as the text
        ''' Error.
        ''' </summary>
        [Error]
    End Enum
    
    ''' <summary>
    ''' Outcome of a processed transaction; it reuses the Warning and Error names from MessageLevel,
    ''' but the two enums are separate types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.Serializable(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://api.socialservices.gov.au/Common")>  _
    Public Enum TransactionStatusCode
        
        Success
        
        Warning
        
        Failed
        
        [Error]
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.Serializable(),  _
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
    ''' ConfigurationName is the key that a client endpoint in the application configuration must
    ''' name to bind to this contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://api.socialservices.gov.au/CCMS/Diagnostic", ConfigurationName:="CCMSDiagnosticV2.IDiagnostic")>  _
    Public Interface IDiagnostic
        
        ''' <summary>
        ''' Faults returned by the service are read as the Fault type and surface as a typed fault
        ''' exception. The known-type list tells the serializer which types may appear inside the
        ''' request and response messages.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/Diagnostic/Ping", ReplyAction:="*"),  _
         System.ServiceModel.FaultContractAttribute(GetType(Fault), Action:="http://api.socialservices.gov.au/CCMS/Diagnostic/Ping", Name:="Fault", [Namespace]:="http://api.socialservices.gov.au/Common"),  _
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
        Function Ping(ByVal request As PingRequest) As PingResponse
        
        ''' <summary>
        ''' This shares Ping's action, so WCF treats it as the Task-based form of the same operation
        ''' rather than as a second operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://api.socialservices.gov.au/CCMS/Diagnostic/Ping", ReplyAction:="*")>  _
        Function PingAsync(ByVal request As PingRequest) As System.Threading.Tasks.Task(Of PingResponse)
    End Interface
    
End Namespace
