' Holds a SOAP client for the four operations QueryCCBApproval, UpdateProfile, UpdateFees and
' UpdatePersonnel, plus XML-serialisable classes for some of the messages those operations carry.
' Each operation has a blocking form that sends the input object and casts the first returned
' object, and an async form that queues the call and later raises a matching Completed event. The
' client reads its endpoint from application settings on construction and shares one flag between
' the Url and UseDefaultCredentials properties. That flag decides whether moving the endpoint away
' from a localhost address should switch default credentials off.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports Microsoft.Web.Services3


Namespace CCBApprovalInterface
    
    ''' <summary>
    ''' The proxy inherits the WSE 3 client protocol, so all traffic goes through the base Invoke
    ''' and InvokeAsync methods. The class only adds the endpoint and credential setup, the typed
    ''' operation wrappers and the event plumbing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FaCSIACCBApprovalInterface", [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FaCSIACCBApprovalInterface
        Inherits Microsoft.Web.Services3.WebServicesClientProtocol
        
        ''' <summary>
        ''' One callback delegate per operation, created on the first async call and reused for
        ''' every later call of that operation.
        ''' </summary>
        Private QueryCCBApprovalOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateProfileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateFeesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdatePersonnelOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once credentials were chosen by a caller or the endpoint was not localhost at
        ''' construction. While false, the Url setter may turn default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Sets the endpoint from application settings, then picks credentials from where that
        ''' endpoint points.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.KM5_CCBApprovalInterface_FaCSIACCBApprovalInterface
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed setter, which sets the flag to true.
                ' The next line must therefore follow it to mark the choice as automatic.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint leaves credentials at the base default and marks them as
                ' already decided, so later Url changes never touch them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is replaced only after the check, because the check reads the old
                ' value from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any explicit assignment, even of the current value, stops the Url setter from
                ' changing credentials later.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event QueryCCBApprovalCompleted As QueryCCBApprovalCompletedEventHandler
        
        Public Event UpdateProfileCompleted As UpdateProfileCompletedEventHandler
        
        Public Event UpdateFeesCompleted As UpdateFeesCompletedEventHandler
        
        Public Event UpdatePersonnelCompleted As UpdatePersonnelCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:QueryCCBApproval", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function QueryCCBApproval(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal QueryCCBApproval_Input As QueryCCBApproval_Input) As <System.Xml.Serialization.XmlElementAttribute("QueryCCBApproval_Output", [Namespace]:="http://facsia.gov.au/interfaces")> QueryCCBApproval_Output
            ' With bare parameter style, the input object is the whole SOAP body element. Invoke
            ' returns the deserialised body parts, and element 0 is the output message.
            Dim results() As Object = Me.Invoke("QueryCCBApproval", New Object() {QueryCCBApproval_Input})
            Return CType(results(0),QueryCCBApproval_Output)
        End Function
        
        Public Overloads Sub QueryCCBApprovalAsync(ByVal QueryCCBApproval_Input As QueryCCBApproval_Input)
            ' Passes Nothing as user state. Two such calls still pending at the same time cannot
            ' then be told apart or cancelled one at a time.
            Me.QueryCCBApprovalAsync(QueryCCBApproval_Input, Nothing)
        End Sub
        
        Public Overloads Sub QueryCCBApprovalAsync(ByVal QueryCCBApproval_Input As QueryCCBApproval_Input, ByVal userState As Object)
            ' The delegate is created lazily here and kept in the field, so repeated calls reuse
            ' one instance.
            If (Me.QueryCCBApprovalOperationCompleted Is Nothing) Then
                Me.QueryCCBApprovalOperationCompleted = AddressOf Me.OnQueryCCBApprovalOperationCompleted
            End If
            ' Returns at once. The base class later calls the callback with an
            ' InvokeCompletedEventArgs carrying the results, any error, the cancel flag and
            ' userState.
            Me.InvokeAsync("QueryCCBApproval", New Object() {QueryCCBApproval_Input}, Me.QueryCCBApprovalOperationCompleted, userState)
        End Sub
        
        Private Sub OnQueryCCBApprovalOperationCompleted(ByVal arg As Object)
            ' QueryCCBApprovalCompletedEvent is the backing field Visual Basic creates for the
            ' event. When no handler is attached, the result and any error are dropped without
            ' notice.
            If (Not (Me.QueryCCBApprovalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied from the base arguments into
                ' the operation's own event arguments.
                RaiseEvent QueryCCBApprovalCompleted(Me, New QueryCCBApprovalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:UpdateProfile", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdateProfile(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal UpdateProfile_Input As UpdateProfile_Input) As <System.Xml.Serialization.XmlElementAttribute("UpdateProfile_Output", [Namespace]:="http://facsia.gov.au/interfaces")> UpdateProfile_Output
            ' UpdateProfile works like QueryCCBApproval: a synchronous Invoke whose first result
            ' element is cast to the output type.
            Dim results() As Object = Me.Invoke("UpdateProfile", New Object() {UpdateProfile_Input})
            Return CType(results(0),UpdateProfile_Output)
        End Function
        
        Public Overloads Sub UpdateProfileAsync(ByVal UpdateProfile_Input As UpdateProfile_Input)
            Me.UpdateProfileAsync(UpdateProfile_Input, Nothing)
        End Sub
        
        Public Overloads Sub UpdateProfileAsync(ByVal UpdateProfile_Input As UpdateProfile_Input, ByVal userState As Object)
            If (Me.UpdateProfileOperationCompleted Is Nothing) Then
                Me.UpdateProfileOperationCompleted = AddressOf Me.OnUpdateProfileOperationCompleted
            End If
            ' The same async pattern as QueryCCBApprovalAsync, using this operation's own delegate
            ' field and Completed event.
            Me.InvokeAsync("UpdateProfile", New Object() {UpdateProfile_Input}, Me.UpdateProfileOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateProfileOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateProfileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateProfileCompleted(Me, New UpdateProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:UpdateFees", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdateFees(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal UpdateFees_Input As UpdateFees_Input) As <System.Xml.Serialization.XmlElementAttribute("UpdateFees_Output", [Namespace]:="http://facsia.gov.au/interfaces")> UpdateFees_Output
            ' UpdateFees blocks until the response arrives. SOAP faults and transport errors come
            ' back as exceptions from Invoke.
            Dim results() As Object = Me.Invoke("UpdateFees", New Object() {UpdateFees_Input})
            Return CType(results(0),UpdateFees_Output)
        End Function
        
        Public Overloads Sub UpdateFeesAsync(ByVal UpdateFees_Input As UpdateFees_Input)
            Me.UpdateFeesAsync(UpdateFees_Input, Nothing)
        End Sub
        
        Public Overloads Sub UpdateFeesAsync(ByVal UpdateFees_Input As UpdateFees_Input, ByVal userState As Object)
            If (Me.UpdateFeesOperationCompleted Is Nothing) Then
                Me.UpdateFeesOperationCompleted = AddressOf Me.OnUpdateFeesOperationCompleted
            End If
            ' Queues the UpdateFees call. The outcome arrives only through UpdateFeesCompleted,
            ' and only if a handler is attached.
            Me.InvokeAsync("UpdateFees", New Object() {UpdateFees_Input}, Me.UpdateFeesOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateFeesOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateFeesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateFeesCompleted(Me, New UpdateFeesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:UpdatePersonnel", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function UpdatePersonnel(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal UpdatePersonnel_Input As UpdatePersonnel_Input) As <System.Xml.Serialization.XmlElementAttribute("UpdatePersonnel_Output", [Namespace]:="http://facsia.gov.au/interfaces")> UpdatePersonnel_Output
            ' UpdatePersonnel follows the same pattern, with its own input and output message
            ' types.
            Dim results() As Object = Me.Invoke("UpdatePersonnel", New Object() {UpdatePersonnel_Input})
            Return CType(results(0),UpdatePersonnel_Output)
        End Function
        
        Public Overloads Sub UpdatePersonnelAsync(ByVal UpdatePersonnel_Input As UpdatePersonnel_Input)
            Me.UpdatePersonnelAsync(UpdatePersonnel_Input, Nothing)
        End Sub
        
        Public Overloads Sub UpdatePersonnelAsync(ByVal UpdatePersonnel_Input As UpdatePersonnel_Input, ByVal userState As Object)
            If (Me.UpdatePersonnelOperationCompleted Is Nothing) Then
                Me.UpdatePersonnelOperationCompleted = AddressOf Me.OnUpdatePersonnelOperationCompleted
            End If
            Me.InvokeAsync("UpdatePersonnel", New Object() {UpdatePersonnel_Input}, Me.UpdatePersonnelOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdatePersonnelOperationCompleted(ByVal arg As Object)
            ' The handler check comes first, so the cast and event arguments are built only when
            ' someone is listening.
            If (Not (Me.UpdatePersonnelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdatePersonnelCompleted(Me, New UpdatePersonnelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending async call registered with the
        ''' same userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL returns false before parsing. This matters because the constructor's
            ' first Url assignment checks the base URL, which may not be set yet.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Needs an absolute URI. A relative or malformed string makes the Uri constructor
            ' throw, and that exception propagates to the Url setter or constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Request message for QueryCCBApproval. As an anonymous XML type, it is used directly as the
    ''' body element rather than as a named schema type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryCCBApproval_Input

        ''' <summary>
        ''' Most fields are plain strings, so the serialiser checks no format for them. Whatever
        ''' text is set is sent unchanged.
        ''' </summary>
        Public Property ReturnEndDatedPersonnel() As String

        ''' <summary>
        ''' Stored as a string but marked as xs:integer, so the text must be a valid integer
        ''' literal. Nothing here converts or range-checks it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageNumber() As String

        Public Property ReturnProfileHistory() As String

        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageSize() As String

        Public Property SourceSystemCode() As String

        Public Property CCBApprovalId() As String

        ''' <summary>
        ''' A Date without a DataType is written as xs:dateTime, so both date and time are sent.
        ''' </summary>
        Public Property UpdatedByDEEWRSince() As Date

        ''' <summary>
        ''' Controls whether UpdatedByDEEWRSince is written at all. While false, the element is left
        ''' out whatever date it holds. On reading, the serialiser sets it to true when the element
        ''' is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UpdatedByDEEWRSinceSpecified() As Boolean

        Public Property ReturnCarerData() As String

        Public Property TransactionId() As String
    End Class
    
    ''' <summary>
    ''' Personnel record as returned by the service. It has the fields of UpdateAllPersonnel plus
    ''' PersonnelRowId, Current, Status, CarerStatus and AuthorisationStatus.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateAllPersonnelResponse

        Public Property PersonnelRowId() As String

        ''' <summary>
        ''' DataType date writes only the calendar part, so any time of day on the Date is not sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DoE() As Date

        ''' <summary>
        ''' Every Date in these classes has a paired Specified flag. Callers must set it to true, or
        ''' the date is not written; a default Date value alone is not enough to show that no date
        ''' was given.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DoESpecified() As Boolean

        Public Property Current() As String

        Public Property Status() As String

        Public Property SPPersonnelId() As String

        Public Property CCMSPersonnelId() As String

        Public Property NqaId() As String

        Public Property Relationship() As String

        Public Property CarerStatus() As String

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property StartDate() As Date

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StartDateSpecified() As Boolean

        ''' <summary>
        ''' EndDate is emitted only when EndDateSpecified is true, so leaving the flag false omits
        ''' it from the message.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property EndDate() As Date

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EndDateSpecified() As Boolean

        Public Property LastName() As String

        Public Property FirstName() As String

        Public Property Title() As String

        Public Property PositionType() As String

        Public Property PositionTitle() As String

        Public Property Role() As String

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DOB() As Date

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DOBSpecified() As Boolean

        Public Property EmailAddress() As String

        Public Property Qualification1() As String

        Public Property Qualification2() As String

        Public Property Qualification3() As String

        Public Property QualificationOther() As String

        ''' <summary>
        ''' Yes/no style values such as IsContact are carried as free strings, and this class
        ''' enforces no set of allowed values.
        ''' </summary>
        Public Property IsContact() As String

        Public Property IsKeyPerson() As String

        Public Property IsAuthorisedPerson() As String

        Public Property AuthorisationStatus() As String

        Public Property PhoneNumber() As String

        Public Property CarerCRN() As String

        ''' <summary>
        ''' Nested element using the shared Address type. When this property is Nothing, the
        ''' serialiser leaves the element out.
        ''' </summary>
        Public Property Address() As Address
    End Class
    
    ''' <summary>
    ''' Postal address shared by the personnel request and response classes. Every part, including
    ''' Postcode, is a string with no format check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class Address

        Public Property Building() As String

        Public Property Street() As String

        Public Property Suburb() As String

        Public Property State() As String

        Public Property Postcode() As String
    End Class
    
    ''' <summary>
    ''' Personnel data sent to the service. It carries no row id or status fields; those appear only
    ''' in UpdateAllPersonnelResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class UpdateAllPersonnel

        ''' <summary>
        ''' Written as xs:date, and only when DoESpecified is true.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DoE() As Date

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DoESpecified() As Boolean

        Public Property SPPersonnelId() As String

        Public Property CCMSPersonnelId() As String

        Public Property NqaId() As String

        Public Property Relationship() As String

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property StartDate() As Date

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StartDateSpecified() As Boolean

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property EndDate() As Date

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EndDateSpecified() As Boolean

        Public Property LastName() As String

        Public Property FirstName() As String

        Public Property Title() As String

        Public Property PositionType() As String

        Public Property PositionTitle() As String

        Public Property Role() As String

        ''' <summary>
        ''' DOB follows the same rule: set DOBSpecified to true, or the birth date is not sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DOB() As Date

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DOBSpecified() As Boolean

        Public Property EmailAddress() As String

        Public Property Qualification1() As String

        Public Property Qualification2() As String

        Public Property Qualification3() As String

        Public Property QualificationOther() As String

        Public Property IsContact() As String

        Public Property IsKeyPerson() As String

        Public Property IsAuthorisedPerson() As String

        Public Property PhoneNumber() As String

        ''' <summary>
        ''' CarerCRN is plain text, so its format is left to the service to check.
        ''' </summary>
        Public Property CarerCRN() As String

        Public Property Address() As Address
    End Class
    
End Namespace
