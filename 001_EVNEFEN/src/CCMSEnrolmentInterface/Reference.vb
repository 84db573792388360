' Client proxy for the enrolment web service, plus the request types sent to its
' FormaliseEnrolment operation. Each of the five operations (formalise, update, cancel, create and
' query) has a blocking method that sends its input object as the bare SOAP body and casts the
' first returned object to the matching output type. Each also has an Async pair that starts the
' same call without waiting. On completion a per-operation callback wraps the outcome in that
' operation's completed-event arguments and raises its event. The endpoint starts from application
' settings, and the Url and UseDefaultCredentials properties share one flag so that default
' credentials, turned on only for a localhost endpoint, are dropped when the endpoint moves
' elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CCMSEnrolmentInterface
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FaCSIAEnrolmentInterface", [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FaCSIAEnrolmentInterface
        Inherits Microsoft.Web.Services3.WebServicesClientProtocol
        
        ''' <summary>
        ''' Completion callbacks, one per operation, created on first asynchronous use and then
        ''' reused for every later call of that operation.
        ''' </summary>
        Private FormaliseEnrolmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateEnrolmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelEnrolmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateEnrolmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QueryEnrolmentsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen the credential mode or the endpoint was not local at
        ''' construction; while it is False, the Url setter may turn default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Goes through the shadowing Url setter below, so the credential rule applies to this
            ' first assignment as well.
            Me.Url = My.MySettings.Default.KM5_CCMSEnrolmentInterface_FaCSIAEnrolmentInterface
            ' A localhost endpoint on a port of 1024 or above gets the current user's credentials
            ' by default.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment uses the shadowing setter, which marks the choice as explicit,
                ' so the next line must follow it to mark the choice as automatic again.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint, the credential mode counts as already decided, so later
                ' Url changes leave it alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base property to enforce the credential rule whenever the endpoint changes.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False and a later move
                    ' back and forth follows the same rule.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller chose the mode, which stops the
        ''' Url setter from overriding it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Completion events for the Async methods; each is raised only when a handler is attached
        ''' at completion time.
        ''' </summary>
        Public Event FormaliseEnrolmentCompleted As FormaliseEnrolmentCompletedEventHandler
        
        Public Event UpdateEnrolmentCompleted As UpdateEnrolmentCompletedEventHandler
        
        Public Event CancelEnrolmentCompleted As CancelEnrolmentCompletedEventHandler
        
        Public Event CreateEnrolmentCompleted As CreateEnrolmentCompletedEventHandler
        
        Public Event QueryEnrolmentsCompleted As QueryEnrolmentsCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal with bare parameters: the input object is itself the SOAP body element
        ''' and the reply element is read straight into the output type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:FormaliseEnrolment", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function FormaliseEnrolment(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal FormaliseEnrolment_Input As FormaliseEnrolment_Input) As <System.Xml.Serialization.XmlElementAttribute("FormaliseEnrolment_Output", [Namespace]:="http://facsia.gov.au/interfaces")> FormaliseEnrolment_Output
            ' Blocks until the reply arrives; a SOAP fault or transport failure surfaces as an
            ' exception from Invoke instead of a returned value.
            Dim results() As Object = Me.Invoke("FormaliseEnrolment", New Object() {FormaliseEnrolment_Input})
            ' The reply has a single part, so index 0 holds the deserialized output.
            Return CType(results(0),FormaliseEnrolment_Output)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state, so completion arguments carry no caller token.
        ''' </summary>
        Public Overloads Sub FormaliseEnrolmentAsync(ByVal FormaliseEnrolment_Input As FormaliseEnrolment_Input)
            Me.FormaliseEnrolmentAsync(FormaliseEnrolment_Input, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once; the outcome, including any error or cancellation, reaches the caller
        ''' only through FormaliseEnrolmentCompleted.
        ''' </summary>
        Public Overloads Sub FormaliseEnrolmentAsync(ByVal FormaliseEnrolment_Input As FormaliseEnrolment_Input, ByVal userState As Object)
            ' Lazily binds the callback so that every asynchronous call of this operation shares
            ' one delegate.
            If (Me.FormaliseEnrolmentOperationCompleted Is Nothing) Then
                Me.FormaliseEnrolmentOperationCompleted = AddressOf Me.OnFormaliseEnrolmentOperationCompleted
            End If
            ' userState is passed through to the completion arguments and is also the key
            ' CancelAsync uses to find this call.
            Me.InvokeAsync("FormaliseEnrolment", New Object() {FormaliseEnrolment_Input}, Me.FormaliseEnrolmentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous call finishes; arg is the InvokeCompletedEventArgs supplied
        ''' by the base protocol.
        ''' </summary>
        Private Sub OnFormaliseEnrolmentOperationCompleted(ByVal arg As Object)
            ' Reads the event's hidden backing field, so when no handler is attached the result is
            ' dropped without building event arguments.
            If (Not (Me.FormaliseEnrolmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the whole result array across, and the event arguments expose its first
                ' element as the typed result.
                RaiseEvent FormaliseEnrolmentCompleted(Me, New FormaliseEnrolmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same synchronous pattern as FormaliseEnrolment, for UpdateEnrolment_Input and
        ''' UpdateEnrolment_Output.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:UpdateEnrolment", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdateEnrolment(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal UpdateEnrolment_Input As UpdateEnrolment_Input) As <System.Xml.Serialization.XmlElementAttribute("UpdateEnrolment_Output", [Namespace]:="http://facsia.gov.au/interfaces")> UpdateEnrolment_Output
            Dim results() As Object = Me.Invoke("UpdateEnrolment", New Object() {UpdateEnrolment_Input})
            Return CType(results(0),UpdateEnrolment_Output)
        End Function
        
        Public Overloads Sub UpdateEnrolmentAsync(ByVal UpdateEnrolment_Input As UpdateEnrolment_Input)
            Me.UpdateEnrolmentAsync(UpdateEnrolment_Input, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback and user-state handling as FormaliseEnrolmentAsync, finishing in
        ''' UpdateEnrolmentCompleted.
        ''' </summary>
        Public Overloads Sub UpdateEnrolmentAsync(ByVal UpdateEnrolment_Input As UpdateEnrolment_Input, ByVal userState As Object)
            If (Me.UpdateEnrolmentOperationCompleted Is Nothing) Then
                Me.UpdateEnrolmentOperationCompleted = AddressOf Me.OnUpdateEnrolmentOperationCompleted
            End If
            Me.InvokeAsync("UpdateEnrolment", New Object() {UpdateEnrolment_Input}, Me.UpdateEnrolmentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateEnrolmentCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnUpdateEnrolmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateEnrolmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateEnrolmentCompleted(Me, New UpdateEnrolmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same synchronous pattern, for CancelEnrolment_Input and CancelEnrolment_Output; it sends
        ''' a request, unlike CancelAsync, which stops a pending local call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:CancelEnrolment", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CancelEnrolment(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal CancelEnrolment_Input As CancelEnrolment_Input) As <System.Xml.Serialization.XmlElementAttribute("CancelEnrolment_Output", [Namespace]:="http://facsia.gov.au/interfaces")> CancelEnrolment_Output
            Dim results() As Object = Me.Invoke("CancelEnrolment", New Object() {CancelEnrolment_Input})
            Return CType(results(0),CancelEnrolment_Output)
        End Function
        
        Public Overloads Sub CancelEnrolmentAsync(ByVal CancelEnrolment_Input As CancelEnrolment_Input)
            Me.CancelEnrolmentAsync(CancelEnrolment_Input, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same asynchronous pattern, finishing in CancelEnrolmentCompleted.
        ''' </summary>
        Public Overloads Sub CancelEnrolmentAsync(ByVal CancelEnrolment_Input As CancelEnrolment_Input, ByVal userState As Object)
            If (Me.CancelEnrolmentOperationCompleted Is Nothing) Then
                Me.CancelEnrolmentOperationCompleted = AddressOf Me.OnCancelEnrolmentOperationCompleted
            End If
            Me.InvokeAsync("CancelEnrolment", New Object() {CancelEnrolment_Input}, Me.CancelEnrolmentOperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelEnrolmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.CancelEnrolmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelEnrolmentCompleted(Me, New CancelEnrolmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same synchronous pattern, for CreateEnrolment_Input and CreateEnrolment_Output.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:CreateEnrolment", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateEnrolment(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal CreateEnrolment_Input As CreateEnrolment_Input) As <System.Xml.Serialization.XmlElementAttribute("CreateEnrolment_Output", [Namespace]:="http://facsia.gov.au/interfaces")> CreateEnrolment_Output
            Dim results() As Object = Me.Invoke("CreateEnrolment", New Object() {CreateEnrolment_Input})
            Return CType(results(0),CreateEnrolment_Output)
        End Function
        
        Public Overloads Sub CreateEnrolmentAsync(ByVal CreateEnrolment_Input As CreateEnrolment_Input)
            Me.CreateEnrolmentAsync(CreateEnrolment_Input, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same asynchronous pattern, finishing in CreateEnrolmentCompleted.
        ''' </summary>
        Public Overloads Sub CreateEnrolmentAsync(ByVal CreateEnrolment_Input As CreateEnrolment_Input, ByVal userState As Object)
            If (Me.CreateEnrolmentOperationCompleted Is Nothing) Then
                Me.CreateEnrolmentOperationCompleted = AddressOf Me.OnCreateEnrolmentOperationCompleted
            End If
            Me.InvokeAsync("CreateEnrolment", New Object() {CreateEnrolment_Input}, Me.CreateEnrolmentOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateEnrolmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateEnrolmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateEnrolmentCompleted(Me, New CreateEnrolmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same synchronous pattern, for QueryEnrolments_Input and QueryEnrolments_Output.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:QueryEnrolments", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function QueryEnrolments(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal QueryEnrolments_Input As QueryEnrolments_Input) As <System.Xml.Serialization.XmlElementAttribute("QueryEnrolments_Output", [Namespace]:="http://facsia.gov.au/interfaces")> QueryEnrolments_Output
            Dim results() As Object = Me.Invoke("QueryEnrolments", New Object() {QueryEnrolments_Input})
            Return CType(results(0),QueryEnrolments_Output)
        End Function
        
        Public Overloads Sub QueryEnrolmentsAsync(ByVal QueryEnrolments_Input As QueryEnrolments_Input)
            Me.QueryEnrolmentsAsync(QueryEnrolments_Input, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same asynchronous pattern, finishing in QueryEnrolmentsCompleted.
        ''' </summary>
        Public Overloads Sub QueryEnrolmentsAsync(ByVal QueryEnrolments_Input As QueryEnrolments_Input, ByVal userState As Object)
            If (Me.QueryEnrolmentsOperationCompleted Is Nothing) Then
                Me.QueryEnrolmentsOperationCompleted = AddressOf Me.OnQueryEnrolmentsOperationCompleted
            End If
            Me.InvokeAsync("QueryEnrolments", New Object() {QueryEnrolments_Input}, Me.QueryEnrolmentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnQueryEnrolmentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.QueryEnrolmentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent QueryEnrolmentsCompleted(Me, New QueryEnrolmentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Stops the pending asynchronous call started with this userState; its completed event
        ''' then reports Cancelled, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as a local test endpoint; both the constructor and the
        ''' Url setter use it.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing address, or one that is the String.Empty instance, counts as not local and
            ' skips parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Any other text must be an absolute URI, or the constructor throws
            ' UriFormatException, which then escapes from the caller (the constructor or the Url
            ' setter).
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Envelope for the FormaliseEnrolment request: the enrolment details plus a source system code
    ''' and a transaction id, all sent as the operation's bare body.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FormaliseEnrolment_Input
        
        ''' <summary>
        ''' Typed as the named FormaliseEnrolment class below; Nothing leaves the element out of the
        ''' message.
        ''' </summary>
        Private formaliseEnrolmentField As FormaliseEnrolment
        
        Private sourceSystemCodeField As String
        
        Private transactionIdField As String
        
        Public Property FormaliseEnrolment() As FormaliseEnrolment
            Get
                Return Me.formaliseEnrolmentField
            End Get
            Set
                Me.formaliseEnrolmentField = value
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
        
        Public Property TransactionId() As String
            Get
                Return Me.transactionIdField
            End Get
            Set
                Me.transactionIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A named schema type, unlike the anonymous envelopes, so the type can be referred to by name
    ''' in the interfaces namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FormaliseEnrolment
        
        ''' <summary>
        ''' Every enrolment detail is held as free text: identifiers, names and the two request
        ''' flags are sent exactly as set, with no format or range checks here.
        ''' </summary>
        Private parentGuardianCRNField As String
        
        Private jFAEligibilityDetailsRequestField As String
        
        Private faCSIAEnrolmentIdField As String
        
        Private childCRNField As String
        
        Private authorisedPersonLastNameField As String
        
        Private authorisedPersonIdField As String
        
        Private authorisedPersonFirstNameField As String
        
        Private cCBApprovalIdField As String
        
        Private requestEnrolmentAdvanceField As String
        
        Public Property ParentGuardianCRN() As String
            Get
                Return Me.parentGuardianCRNField
            End Get
            Set
                Me.parentGuardianCRNField = value
            End Set
        End Property
        
        Public Property JFAEligibilityDetailsRequest() As String
            Get
                Return Me.jFAEligibilityDetailsRequestField
            End Get
            Set
                Me.jFAEligibilityDetailsRequestField = value
            End Set
        End Property
        
        Public Property FaCSIAEnrolmentId() As String
            Get
                Return Me.faCSIAEnrolmentIdField
            End Get
            Set
                Me.faCSIAEnrolmentIdField = value
            End Set
        End Property
        
        Public Property ChildCRN() As String
            Get
                Return Me.childCRNField
            End Get
            Set
                Me.childCRNField = value
            End Set
        End Property
        
        Public Property AuthorisedPersonLastName() As String
            Get
                Return Me.authorisedPersonLastNameField
            End Get
            Set
                Me.authorisedPersonLastNameField = value
            End Set
        End Property
        
        Public Property AuthorisedPersonId() As String
            Get
                Return Me.authorisedPersonIdField
            End Get
            Set
                Me.authorisedPersonIdField = value
            End Set
        End Property
        
        Public Property AuthorisedPersonFirstName() As String
            Get
                Return Me.authorisedPersonFirstNameField
            End Get
            Set
                Me.authorisedPersonFirstNameField = value
            End Set
        End Property
        
        Public Property CCBApprovalId() As String
            Get
                Return Me.cCBApprovalIdField
            End Get
            Set
                Me.cCBApprovalIdField = value
            End Set
        End Property
        
        Public Property RequestEnrolmentAdvance() As String
            Get
                Return Me.requestEnrolmentAdvanceField
            End Get
            Set
                Me.requestEnrolmentAdvanceField = value
            End Set
        End Property
    End Class
    
End Namespace
