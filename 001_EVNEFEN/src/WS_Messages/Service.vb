Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WS_Messages
    
    ''' <summary>
    ''' SOAP client for the messages service. Each remote operation has three parts: a blocking
    ''' method that calls Invoke and casts the first result, a pair of Async overloads that call
    ''' InvokeAsync with a cached callback, and a private handler that turns the completion into a
    ''' typed Completed event. The constructor takes the endpoint from application settings. The
    ''' shadowed Url and UseDefaultCredentials properties share one flag that decides whether
    ''' default credentials follow the endpoint.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://messages.example/KM_Messages.asmx")>  _
    Public Class Service
        Inherits Microsoft.Web.Services3.WebServicesClientProtocol
        
        ''' <summary>
        ''' Completion callbacks, one per operation. Each is Nothing until that operation's first
        ''' async call and is then reused for every later call, so no new delegate is built per
        ''' request.
        ''' </summary>
        Private RunQueryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CustomerExistsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReturnSingleStringOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCustomerRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMessagesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMyMessagesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has set UseDefaultCredentials, or when the constructor found a
        ''' non-local endpoint. While it is False, the Url setter may switch default credentials off
        ''' by itself.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor runs first because the Url setter below reads MyBase.Url and
            ' MyBase.UseDefaultCredentials.
            MyBase.New
            ' This assignment goes through the shadowed Url setter, so its credential check runs
            ' against whatever base URL exists before the settings value is applied.
            Me.Url = Global.EVNEFEN.My.MySettings.Default.KM5_com_kindymanagerhelp_www_Service
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base Url, so only callers that hold this type get the credential
        ''' handling. A reference typed as the base class sets the base URL directly.
        ''' </summary>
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
                ' The assignment comes after the check because the check must see the old base
                ' URL. Swapping the order would compare the new URL with itself.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that any explicit choice is recorded. Setting the base property through a
        ''' base-typed reference skips the flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From here on, Url changes never override the caller's choice, even when the
                ' endpoint moves from local to remote.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event RunQueryCompleted As RunQueryCompletedEventHandler
        
        '''<remarks/>
        Public Event CustomerExistsCompleted As CustomerExistsCompletedEventHandler
        
        '''<remarks/>
        Public Event ReturnSingleStringCompleted As ReturnSingleStringCompletedEventHandler
        
        '''<remarks/>
        Public Event GetCustomerRecordCompleted As GetCustomerRecordCompletedEventHandler
        
        '''<remarks/>
        Public Event DeleteMessageCompleted As DeleteMessageCompletedEventHandler
        
        '''<remarks/>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        '''<remarks/>
        Public Event UploadMessageCompleted As UploadMessageCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMessagesCompleted As GetMessagesCompletedEventHandler
        
        '''<remarks/>
        Public Event GetMyMessagesCompleted As GetMyMessagesCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://messages.example/KM_Messages.asmx/RunQuery", RequestNamespace:="http://messages.example/KM_Messages.asmx", ResponseNamespace:="http://messages.example/KM_Messages.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RunQuery(ByVal strSQL As String) As String
            ' Invoke sends the request and blocks until the reply arrives. A SOAP fault or a
            ' transport failure comes out of this call as an exception. The service's return value
            ' is the first element of results.
            Dim results() As Object = Me.Invoke("RunQuery", New Object() {strSQL})
            ' The cast assumes the service returned a string or nothing. A different type would
            ' throw InvalidCastException here.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RunQueryAsync(ByVal strSQL As String)
            ' Passes Nothing as the user state, so the Completed event carries Nothing in
            ' UserState and the caller cannot tell overlapping calls apart by token.
            Me.RunQueryAsync(strSQL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RunQueryAsync(ByVal strSQL As String, ByVal userState As Object)
            ' The delegate is created lazily and stored, so every later RunQueryAsync call reuses
            ' the same callback.
            If (Me.RunQueryOperationCompleted Is Nothing) Then
                Me.RunQueryOperationCompleted = AddressOf Me.OnRunQueryOperationCompleted
            End If
            ' InvokeAsync returns at once. When the reply arrives, the stored callback is run
            ' through the SendOrPostCallback mechanism, and userState is handed back in the event
            ' arguments.
            Me.InvokeAsync("RunQuery", New Object() {strSQL}, Me.RunQueryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs built by the base class. Results, Error, Cancelled
        ''' and UserState are copied into the operation's own event-args type.
        ''' </summary>
        Private Sub OnRunQueryOperationCompleted(ByVal arg As Object)
            ' RunQueryCompletedEvent is the backing field the language creates for the
            ' RunQueryCompleted event. When no handler is attached, the completion is discarded,
            ' including any error it carries.
            If (Not (Me.RunQueryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RunQueryCompleted(Me, New RunQueryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://messages.example/KM_Messages.asmx/CustomerExists", RequestNamespace:="http://messages.example/KM_Messages.asmx", ResponseNamespace:="http://messages.example/KM_Messages.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CustomerExists(ByVal strSQL As String) As String
            ' The argument is sent unchanged and the reply is returned as a String, not a Boolean,
            ' so callers must interpret the text themselves.
            Dim results() As Object = Me.Invoke("CustomerExists", New Object() {strSQL})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CustomerExistsAsync(ByVal strSQL As String)
            ' Forwards with Nothing as user state. Completion arrives only through the
            ' CustomerExistsCompleted event.
            Me.CustomerExistsAsync(strSQL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CustomerExistsAsync(ByVal strSQL As String, ByVal userState As Object)
            ' The callback is built once on first use and shared by every pending CustomerExists
            ' call.
            If (Me.CustomerExistsOperationCompleted Is Nothing) Then
                Me.CustomerExistsOperationCompleted = AddressOf Me.OnCustomerExistsOperationCompleted
            End If
            Me.InvokeAsync("CustomerExists", New Object() {strSQL}, Me.CustomerExistsOperationCompleted, userState)
        End Sub
        
        Private Sub OnCustomerExistsOperationCompleted(ByVal arg As Object)
            ' Nothing is raised without a subscriber, so a failed asynchronous check goes
            ' unnoticed unless a handler is attached before the call.
            If (Not (Me.CustomerExistsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CustomerExistsCompleted(Me, New CustomerExistsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://messages.example/KM_Messages.asmx/ReturnSingleString", RequestNamespace:="http://messages.example/KM_Messages.asmx", ResponseNamespace:="http://messages.example/KM_Messages.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReturnSingleString(ByVal strSQL As String) As String
            ' Blocks like RunQuery. The first result is cast to String, and a reply with no value
            ' yields Nothing.
            Dim results() As Object = Me.Invoke("ReturnSingleString", New Object() {strSQL})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReturnSingleStringAsync(ByVal strSQL As String)
            Me.ReturnSingleStringAsync(strSQL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReturnSingleStringAsync(ByVal strSQL As String, ByVal userState As Object)
            ' Same lazy callback setup as the other operations. The field is set only here and
            ' read by InvokeAsync.
            If (Me.ReturnSingleStringOperationCompleted Is Nothing) Then
                Me.ReturnSingleStringOperationCompleted = AddressOf Me.OnReturnSingleStringOperationCompleted
            End If
            Me.InvokeAsync("ReturnSingleString", New Object() {strSQL}, Me.ReturnSingleStringOperationCompleted, userState)
        End Sub
        
        Private Sub OnReturnSingleStringOperationCompleted(ByVal arg As Object)
            ' Guards against raising an event that has no handlers. The typed args expose the
            ' result that invokeArgs.Results carries.
            If (Not (Me.ReturnSingleStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReturnSingleStringCompleted(Me, New ReturnSingleStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://messages.example/KM_Messages.asmx/GetCustomerRecord", RequestNamespace:="http://messages.example/KM_Messages.asmx", ResponseNamespace:="http://messages.example/KM_Messages.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomerRecord(ByVal strSQL As Object) As System.Data.DataSet
            ' The parameter is typed Object, so the serializer writes its runtime type into the
            ' request. The reply is deserialized and cast to a DataSet, and an empty reply gives
            ' Nothing.
            Dim results() As Object = Me.Invoke("GetCustomerRecord", New Object() {strSQL})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCustomerRecordAsync(ByVal strSQL As Object)
            Me.GetCustomerRecordAsync(strSQL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCustomerRecordAsync(ByVal strSQL As Object, ByVal userState As Object)
            ' Created once, then reused by every GetCustomerRecordAsync call on this instance.
            If (Me.GetCustomerRecordOperationCompleted Is Nothing) Then
                Me.GetCustomerRecordOperationCompleted = AddressOf Me.OnGetCustomerRecordOperationCompleted
            End If
            Me.InvokeAsync("GetCustomerRecord", New Object() {strSQL}, Me.GetCustomerRecordOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomerRecordOperationCompleted(ByVal arg As Object)
            ' Any error from the request travels in invokeArgs.Error rather than being thrown, so
            ' handlers must check it before reading the result.
            If (Not (Me.GetCustomerRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCustomerRecordCompleted(Me, New GetCustomerRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://messages.example/KM_Messages.asmx/DeleteMessage", RequestNamespace:="http://messages.example/KM_Messages.asmx", ResponseNamespace:="http://messages.example/KM_Messages.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteMessage(ByVal strMessageID As String) As String
            ' The message identifier is sent as a string. The service's string reply is returned
            ' as-is, with no success check here.
            Dim results() As Object = Me.Invoke("DeleteMessage", New Object() {strMessageID})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteMessageAsync(ByVal strMessageID As String)
            Me.DeleteMessageAsync(strMessageID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteMessageAsync(ByVal strMessageID As String, ByVal userState As Object)
            ' The first asynchronous delete creates the callback, and later deletes share it.
            If (Me.DeleteMessageOperationCompleted Is Nothing) Then
                Me.DeleteMessageOperationCompleted = AddressOf Me.OnDeleteMessageOperationCompleted
            End If
            Me.InvokeAsync("DeleteMessage", New Object() {strMessageID}, Me.DeleteMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteMessageOperationCompleted(ByVal arg As Object)
            ' Raised only when a DeleteMessageCompleted handler exists. Otherwise the outcome of
            ' the delete is lost.
            If (Not (Me.DeleteMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteMessageCompleted(Me, New DeleteMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://messages.example/KM_Messages.asmx/HelloWorld", RequestNamespace:="http://messages.example/KM_Messages.asmx", ResponseNamespace:="http://messages.example/KM_Messages.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is an array with upper bound -1, that is, zero elements, so the
            ' request carries no parameters.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync()
            ' Forwards with a Nothing user state.
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' Also sends an empty parameter array. The wrapped element then holds no child
            ' elements.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' invokeArgs.Results holds the single string reply when the call succeeded.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://messages.example/KM_Messages.asmx/UploadMessage", RequestNamespace:="http://messages.example/KM_Messages.asmx", ResponseNamespace:="http://messages.example/KM_Messages.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadMessage(ByVal strSQL As String) As String
            ' The argument is passed through untouched. The returned string is whatever the
            ' service reports for the upload.
            Dim results() As Object = Me.Invoke("UploadMessage", New Object() {strSQL})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UploadMessageAsync(ByVal strSQL As String)
            Me.UploadMessageAsync(strSQL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UploadMessageAsync(ByVal strSQL As String, ByVal userState As Object)
            ' Lazy, one-time creation of the completion delegate for uploads.
            If (Me.UploadMessageOperationCompleted Is Nothing) Then
                Me.UploadMessageOperationCompleted = AddressOf Me.OnUploadMessageOperationCompleted
            End If
            Me.InvokeAsync("UploadMessage", New Object() {strSQL}, Me.UploadMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadMessageOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, upload completions and their errors are silently dropped.
            If (Not (Me.UploadMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadMessageCompleted(Me, New UploadMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://messages.example/KM_Messages.asmx/GetMessages", RequestNamespace:="http://messages.example/KM_Messages.asmx", ResponseNamespace:="http://messages.example/KM_Messages.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMessages(ByVal strSQL As Object) As System.Data.DataSet
            ' As with GetCustomerRecord, the Object parameter is serialized by its runtime type
            ' and the DataSet comes back through deserialization of the reply.
            Dim results() As Object = Me.Invoke("GetMessages", New Object() {strSQL})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMessagesAsync(ByVal strSQL As Object)
            Me.GetMessagesAsync(strSQL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMessagesAsync(ByVal strSQL As Object, ByVal userState As Object)
            ' Built on first use and kept for all later GetMessagesAsync calls.
            If (Me.GetMessagesOperationCompleted Is Nothing) Then
                Me.GetMessagesOperationCompleted = AddressOf Me.OnGetMessagesOperationCompleted
            End If
            Me.InvokeAsync("GetMessages", New Object() {strSQL}, Me.GetMessagesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMessagesOperationCompleted(ByVal arg As Object)
            ' The cast to InvokeCompletedEventArgs relies on the base class always passing that
            ' type to this callback.
            If (Not (Me.GetMessagesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMessagesCompleted(Me, New GetMessagesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://messages.example/KM_Messages.asmx/GetMyMessages", RequestNamespace:="http://messages.example/KM_Messages.asmx", ResponseNamespace:="http://messages.example/KM_Messages.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMyMessages(ByVal DisplayType As String, ByVal CentreGUID As String, ByVal PostCode As String, ByVal [Group] As String, ByVal ExpiryDate As Date) As System.Data.DataSet
            ' Invoke matches the array to the method's parameters by position, so the element
            ' order must stay DisplayType, CentreGUID, PostCode, Group, ExpiryDate. ExpiryDate is
            ' a value type, so a date is always sent, never Nothing.
            Dim results() As Object = Me.Invoke("GetMyMessages", New Object() {DisplayType, CentreGUID, PostCode, [Group], ExpiryDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetMyMessagesAsync(ByVal DisplayType As String, ByVal CentreGUID As String, ByVal PostCode As String, ByVal [Group] As String, ByVal ExpiryDate As Date)
            ' Keeps the same five-argument order and adds a Nothing user state.
            Me.GetMyMessagesAsync(DisplayType, CentreGUID, PostCode, [Group], ExpiryDate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetMyMessagesAsync(ByVal DisplayType As String, ByVal CentreGUID As String, ByVal PostCode As String, ByVal [Group] As String, ByVal ExpiryDate As Date, ByVal userState As Object)
            ' Same lazy callback pattern. Changing the parameter list here means changing the
            ' array on the next line to match.
            If (Me.GetMyMessagesOperationCompleted Is Nothing) Then
                Me.GetMyMessagesOperationCompleted = AddressOf Me.OnGetMyMessagesOperationCompleted
            End If
            ' The argument array mirrors the synchronous call so that both paths send identical
            ' requests.
            Me.InvokeAsync("GetMyMessages", New Object() {DisplayType, CentreGUID, PostCode, [Group], ExpiryDate}, Me.GetMyMessagesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMyMessagesOperationCompleted(ByVal arg As Object)
            ' Only subscribed handlers see the DataSet result or the error.
            If (Not (Me.GetMyMessagesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMyMessagesCompleted(Me, New GetMyMessagesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call registered with this userState. Its Completed
            ' event should then report Cancelled instead of a result. Calls started with Nothing
            ' as user state share that token.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint counts as local. The constructor and the Url setter use the
        ''' answer to decide who owns the default-credentials setting.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL counts as not local and skips Uri parsing entirely.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed string. That exception
            ' escapes from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
