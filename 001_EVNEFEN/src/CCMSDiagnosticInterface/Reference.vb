' Defines the XML messages for a ping call and the event arguments that deliver its reply to
' asynchronous callers. A caller fills Ping_Input with a request string, a source system code and
' an agreement schedule id. The reply, Ping_Output, echoes those three values beside a return
' code, error and message, so a reply can be matched to the request that produced it.
' PingCompletedEventArgs keeps the raw result array of a finished asynchronous call and exposes
' its first element as a Ping_Output.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CCMSDiagnosticInterface
    
    ''' <summary>
    ''' Anonymous schema type, so it is written only as the content of the element that holds it, in
    ''' the interfaces namespace; all three values are free text with no checks, and unset ones stay
    ''' Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class Ping_Input
        
        Private pingRequestField As String
        
        Private sourceSystemCodeField As String
        
        Private agreementScheduleIdField As String
        
        Public Property PingRequest() As String
            Get
                Return Me.pingRequestField
            End Get
            Set
                Me.pingRequestField = value
            End Set
        End Property
        
        Public Property SourceSystemCode() As String
            Get
                Return Me.sourceSystemCodeField
            End Get
            Set
                Me.sourceSystemCodeField = value
            End Set
        End Property
        
        Public Property AgreementScheduleId() As String
            Get
                Return Me.agreementScheduleIdField
            End Get
            Set
                Me.agreementScheduleIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply shape: PingRequest, SourceSystemCode and AgreementScheduleId mirror the input fields,
    ''' while ReturnCode, ReturnError and ReturnMessage report the outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class Ping_Output
        
        Private returnCodeField As String
        
        Private returnErrorField As String
        
        Private returnMessageField As String
        
        Private pingRequestField As String
        
        Private sourceSystemCodeField As String
        
        Private agreementScheduleIdField As String
        
        ''' <summary>
        ''' The schema type is integer but the value is held as a String, so a code read from the
        ''' reply is text and must be parsed before numeric comparison.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property ReturnCode() As String
            Get
                Return Me.returnCodeField
            End Get
            Set
                Me.returnCodeField = value
            End Set
        End Property
        
        Public Property ReturnError() As String
            Get
                Return Me.returnErrorField
            End Get
            Set
                Me.returnErrorField = value
            End Set
        End Property
        
        Public Property ReturnMessage() As String
            Get
                Return Me.returnMessageField
            End Get
            Set
                Me.returnMessageField = value
            End Set
        End Property
        
        Public Property PingRequest() As String
            Get
                Return Me.pingRequestField
            End Get
            Set
                Me.pingRequestField = value
            End Set
        End Property
        
        Public Property SourceSystemCode() As String
            Get
                Return Me.sourceSystemCodeField
            End Get
            Set
                Me.sourceSystemCodeField = value
            End Set
        End Property
        
        Public Property AgreementScheduleId() As String
            Get
                Return Me.agreementScheduleIdField
            End Get
            Set
                Me.agreementScheduleIdField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result array handed over by the web service call; for this operation only index 0 is
        ''' read, and it holds the deserialized reply.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly builds these arguments; the error, cancel flag and
        ''' user state go to the AsyncCompletedEventArgs base, which Result depends on.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property [Result]() As Ping_Output
            Get
                ' Throws if the call failed or was cancelled (the error wrapped in a
                ' TargetInvocationException, or an InvalidOperationException on cancel), so
                ' results is never read in those cases.
                Me.RaiseExceptionIfNecessary
                ' A direct cast: if element 0 is not a Ping_Output this throws an
                ' InvalidCastException rather than returning Nothing.
                Return CType(Me.results(0),Ping_Output)
            End Get
        End Property
    End Class
    
End Namespace
