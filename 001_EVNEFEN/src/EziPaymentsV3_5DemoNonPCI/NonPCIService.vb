' Wraps a remote SOAP service as a client class. Each remote operation gets a blocking Function,
' which sends its arguments and casts the first returned object, and a pair of Async Subs that
' start the same request in the background and report back through a matching Completed event. The
' blocking path goes through the base Invoke. The background path goes through InvokeAsync, a
' lazily cached SendOrPostCallback field, a private On...OperationCompleted handler and a
' RaiseEvent with a typed event-args object. Url and UseDefaultCredentials are shadowed so that
' default credentials chosen for a localhost endpoint on a high port are dropped when the endpoint
' moves elsewhere, unless the caller set them on purpose.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EziPaymentsV3_5DemoNonPCI
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding this proxy speaks for. DebuggerStepThrough
    ''' makes the debugger step over these members instead of into them. DesignerCategory("code")
    ''' keeps the IDE from opening the class in a visual designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_INonPCIService", [Namespace]:="http://tempuri.org/")>  _
    Public Class NonPCIService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached completion delegate exists per remote operation, and this is the first of
        ''' them. Each starts as Nothing and is filled the first time its ...Async overload runs,
        ''' then reused by every later call, so one delegate object per operation serves the whole
        ''' life of the proxy. InvokeAsync calls it when the reply arrives, and it forwards to the
        ''' matching private On...OperationCompleted handler.
        ''' </summary>
        Private AddCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EditCustomerDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ChangeCustomerStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCustomerDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddPaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddPaymentUniqueOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeletePaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetScheduledPaymentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPaymentStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPaymentDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPaymentDetailPlusNextPaymentInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPaymentsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ChangeScheduledAmountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateScheduleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ClearScheduleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ChangeScheduledDateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestFunctionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsBsbValidOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsSystemLockedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PaymentExchangeVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProcessRefundOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBPayCRNOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCustomerFeesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCustomerListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials counts as a deliberate choice. It becomes True
        ''' after any use of the shadowed UseDefaultCredentials setter, and in the default
        ''' constructor when the configured Url is not local. While it stays False, moving Url from
        ''' a local endpoint to a remote one switches default credentials off again. The
        ''' one-argument constructor never assigns it, so there it keeps the Boolean default of
        ''' False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes the endpoint from application settings and decides credential handling from it.
        ''' Assigning Me.Url runs the shadowed setter below rather than writing the base property
        ''' directly.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.KM5_EziPaymentsV3_5DemoNonPCI_NonPCIService
            ' Local here means the host is localhost and the port is 1024 or more, as tested by
            ' IsLocalFileSystemWebService. For example, a configured Url with host localhost and
            ' port 8080 takes this branch. The same host on port 80, or any other host, takes the
            ' Else branch.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Going through the shadowed setter also flips useDefaultCredentialsSetExplicitly
                ' to True as a side effect. The next line must therefore run after this one to put
                ' the flag back to False. If the order were reversed, the constructor's own choice
                ' would look deliberate, and a later move to a remote Url would keep default
                ' credentials switched on.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote endpoint the flag is pinned to True, so later Url changes never
                ' touch UseDefaultCredentials. It keeps whatever value the base class holds unless
                ' the caller sets it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the endpoint given by the caller instead of the configured one. It skips the
        ''' local-endpoint decision, so UseDefaultCredentials keeps the base class value and the
        ''' explicit flag stays False.
        ''' </summary>
        Public Sub New(ByVal serviceUrl As String)
            MyBase.New
            ' This also runs the shadowed Url setter. The credential reset there only fires when
            ' the previous base Url was itself a local endpoint.
            Me.Url = serviceUrl
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also reset credentials. Reading
        ''' it simply returns the base value.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the current endpoint is local, credentials were not
                ' set deliberately, and the new value is not local. Example: the default
                ' constructor picked localhost on port 8080, so default credentials are on and the
                ' flag is False; setting a remote host then turns default credentials off, while
                ' another localhost port above 1023 keeps them on. When the first two tests pass,
                ' value is parsed as a Uri, so a relative or malformed value throws here and the
                ' base Url is left unchanged.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property, not the shadowed one, so this reset does not count
                    ' as a deliberate choice and the flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment by a caller, True or False, is
        ''' remembered as deliberate. After that, the Url setter never undoes it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Set after the base write. Within this class, the only place that puts the flag
                ' back to False is the default constructor, immediately after its own assignment.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised once for each completed AddCustomerAsync call, through the completion path
        ''' InvokeAsync uses. A handler attached after the reply has arrived gets nothing for that
        ''' call. Every other Completed event below follows the same rule for its own operation.
        ''' </summary>
        Public Event AddCustomerCompleted As AddCustomerCompletedEventHandler
        
        Public Event EditCustomerDetailsCompleted As EditCustomerDetailsCompletedEventHandler
        
        Public Event ChangeCustomerStatusCompleted As ChangeCustomerStatusCompletedEventHandler
        
        Public Event GetCustomerDetailsCompleted As GetCustomerDetailsCompletedEventHandler
        
        Public Event AddPaymentCompleted As AddPaymentCompletedEventHandler
        
        Public Event AddPaymentUniqueCompleted As AddPaymentUniqueCompletedEventHandler
        
        Public Event DeletePaymentCompleted As DeletePaymentCompletedEventHandler
        
        Public Event GetScheduledPaymentsCompleted As GetScheduledPaymentsCompletedEventHandler
        
        Public Event GetPaymentStatusCompleted As GetPaymentStatusCompletedEventHandler
        
        Public Event GetPaymentDetailCompleted As GetPaymentDetailCompletedEventHandler
        
        Public Event GetPaymentDetailPlusNextPaymentInfoCompleted As GetPaymentDetailPlusNextPaymentInfoCompletedEventHandler
        
        Public Event GetPaymentsCompleted As GetPaymentsCompletedEventHandler
        
        Public Event ChangeScheduledAmountCompleted As ChangeScheduledAmountCompletedEventHandler
        
        Public Event CreateScheduleCompleted As CreateScheduleCompletedEventHandler
        
        Public Event ClearScheduleCompleted As ClearScheduleCompletedEventHandler
        
        Public Event ChangeScheduledDateCompleted As ChangeScheduledDateCompletedEventHandler
        
        Public Event TestFunctionCompleted As TestFunctionCompletedEventHandler
        
        Public Event IsBsbValidCompleted As IsBsbValidCompletedEventHandler
        
        Public Event IsSystemLockedCompleted As IsSystemLockedCompletedEventHandler
        
        Public Event PaymentExchangeVersionCompleted As PaymentExchangeVersionCompletedEventHandler
        
        Public Event ProcessRefundCompleted As ProcessRefundCompletedEventHandler
        
        Public Event GetBPayCRNCompleted As GetBPayCRNCompletedEventHandler
        
        Public Event GetCustomerFeesCompleted As GetCustomerFeesCompletedEventHandler
        
        Public Event GetCustomerListCompleted As GetCustomerListCompletedEventHandler
        
        ''' <summary>
        ''' Maps to the remote AddCustomer operation as a document/literal, wrapped call: the
        ''' arguments become child elements of a wrapper element in the request namespace, and the
        ''' first string is sent as the SOAP action. Every String parameter has IsNullable:=true, so
        ''' a Nothing argument is sent as an element marked nil instead of being left out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/AddCustomer", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddCustomer(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourGeneralReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal LastName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal FirstName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal AddressLine1 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal AddressLine2 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal AddressSuburb As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal AddressState As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal AddressPostCode As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EmailAddress As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal MobilePhoneNumber As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal ContractStartDate As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SmsPaymentReminder As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SmsFailedNotification As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SmsExpiredCard As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfNewCustomerXcXH3liW
            ' Invoke matches the object array by position against this method's own parameter
            ' list, so the array must keep the exact order of the signature: seventeen values,
            ' DigitalKey first and Username last. The call blocks until the reply arrives. A SOAP
            ' fault from the server surfaces as an exception from this call, not as a returned
            ' object.
            Dim results() As Object = Me.Invoke("AddCustomer", New Object() {DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, AddressLine1, AddressLine2, AddressSuburb, AddressState, AddressPostCode, EmailAddress, MobilePhoneNumber, ContractStartDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username})
            ' The operation's single return value is element 0 of the results. CType throws
            ' InvalidCastException if that element is some other type, and passes Nothing through
            ' when the reply carried a nil result.
            Return CType(results(0),EziResponseOfNewCustomerXcXH3liW)
        End Function
        
        ''' <summary>
        ''' Convenience overload that starts the call with a userState of Nothing. CancelAsync then
        ''' has no state object of the caller's to identify this call by.
        ''' </summary>
        Public Overloads Sub AddCustomerAsync(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal AddressLine1 As String, ByVal AddressLine2 As String, ByVal AddressSuburb As String, ByVal AddressState As String, ByVal AddressPostCode As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal ContractStartDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String)
            Me.AddCustomerAsync(DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, AddressLine1, AddressLine2, AddressSuburb, AddressState, AddressPostCode, EmailAddress, MobilePhoneNumber, ContractStartDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts AddCustomer without blocking and returns at once; the outcome arrives later
        ''' through AddCustomerCompleted. userState travels untouched to the event args and is also
        ''' what CancelAsync uses to find the call, so each concurrent call should get its own
        ''' object.
        ''' </summary>
        Public Overloads Sub AddCustomerAsync(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal AddressLine1 As String, ByVal AddressLine2 As String, ByVal AddressSuburb As String, ByVal AddressState As String, ByVal AddressPostCode As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal ContractStartDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String, ByVal userState As Object)
            ' Builds the completion delegate on first use only. Later calls reuse the cached field
            ' instead of allocating a new delegate each time.
            If (Me.AddCustomerOperationCompleted Is Nothing) Then
                Me.AddCustomerOperationCompleted = AddressOf Me.OnAddCustomerOperationCompleted
            End If
            ' Uses the same positional argument array as the synchronous AddCustomer, so the two
            ' must be edited together if a parameter is added or moved. The name string must match
            ' the synchronous method, whose attributes describe the message.
            Me.InvokeAsync("AddCustomer", New Object() {DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, AddressLine1, AddressLine2, AddressSuburb, AddressState, AddressPostCode, EmailAddress, MobilePhoneNumber, ContractStartDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username}, Me.AddCustomerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs that InvokeAsync posts back and republishes it as
        ''' the typed AddCustomerCompleted event.
        ''' </summary>
        Private Sub OnAddCustomerOperationCompleted(ByVal arg As Object)
            ' AddCustomerCompletedEvent is the hidden backing field VB creates for the event. It
            ' is Nothing while no handler is attached, and in that case the result, including any
            ' error, is dropped without notice.
            If (Not (Me.AddCustomerCompletedEvent) Is Nothing) Then
                ' The cast holds because this handler is only reached through
                ' AddCustomerOperationCompleted, which InvokeAsync calls with its completion args.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are handed on unchanged. A failed or
                ' cancelled call therefore still raises the event, and Error or Cancelled tells
                ' the handler what happened.
                RaiseEvent AddCustomerCompleted(Me, New AddCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same message style as AddCustomer. EziDebitCustomerID and NewYourSystemReference are
        ''' added around YourSystemReference and ContractStartDate is dropped. The reply type is
        ''' EziResponseOfstring, which many operations here share.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/EditCustomerDetails", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditCustomerDetails(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal NewYourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourGeneralReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal LastName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal FirstName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal AddressLine1 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal AddressLine2 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal AddressSuburb As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal AddressState As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal AddressPostCode As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EmailAddress As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal MobilePhoneNumber As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SmsPaymentReminder As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SmsFailedNotification As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SmsExpiredCard As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' Eighteen values in signature order, with the customer identifiers straight after
            ' DigitalKey. YourSystemReference and NewYourSystemReference are both strings, so
            ' swapping them here would compile and silently send each value under the other's
            ' element name.
            Dim results() As Object = Me.Invoke("EditCustomerDetails", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, NewYourSystemReference, YourGeneralReference, LastName, FirstName, AddressLine1, AddressLine2, AddressSuburb, AddressState, AddressPostCode, EmailAddress, MobilePhoneNumber, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username})
            ' Unwrapped like AddCustomer's result, but cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload; it forwards with userState Nothing.
        ''' </summary>
        Public Overloads Sub EditCustomerDetailsAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NewYourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal AddressLine1 As String, ByVal AddressLine2 As String, ByVal AddressSuburb As String, ByVal AddressState As String, ByVal AddressPostCode As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String)
            Me.EditCustomerDetailsAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, NewYourSystemReference, YourGeneralReference, LastName, FirstName, AddressLine1, AddressLine2, AddressSuburb, AddressState, AddressPostCode, EmailAddress, MobilePhoneNumber, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form of EditCustomerDetails; completion is reported through
        ''' EditCustomerDetailsCompleted, carrying the userState given here.
        ''' </summary>
        Public Overloads Sub EditCustomerDetailsAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NewYourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal AddressLine1 As String, ByVal AddressLine2 As String, ByVal AddressSuburb As String, ByVal AddressState As String, ByVal AddressPostCode As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String, ByVal userState As Object)
            If (Me.EditCustomerDetailsOperationCompleted Is Nothing) Then
                Me.EditCustomerDetailsOperationCompleted = AddressOf Me.OnEditCustomerDetailsOperationCompleted
            End If
            ' This array must stay identical in order to the one in EditCustomerDetails.
            Me.InvokeAsync("EditCustomerDetails", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, NewYourSystemReference, YourGeneralReference, LastName, FirstName, AddressLine1, AddressLine2, AddressSuburb, AddressState, AddressPostCode, EmailAddress, MobilePhoneNumber, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username}, Me.EditCustomerDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditCustomerDetailsOperationCompleted(ByVal arg As Object)
            ' Does nothing when no handler is attached to EditCustomerDetailsCompleted.
            If (Not (Me.EditCustomerDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw completion data in EditCustomerDetailsCompletedEventArgs for
                ' subscribers.
                RaiseEvent EditCustomerDetailsCompleted(Me, New EditCustomerDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The customer is named by EziDebitCustomerID and YourSystemReference, and the new state
        ''' by NewStatus. All are plain strings, so this client checks none of them; only the server
        ''' can reject an unknown status.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/ChangeCustomerStatus", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeCustomerStatus(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal NewStatus As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' Five values in signature order, with Username last.
            Dim results() As Object = Me.Invoke("ChangeCustomerStatus", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, NewStatus, Username})
            ' Reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload of ChangeCustomerStatusAsync.
        ''' </summary>
        Public Overloads Sub ChangeCustomerStatusAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NewStatus As String, ByVal Username As String)
            Me.ChangeCustomerStatusAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, NewStatus, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form; the result comes back through ChangeCustomerStatusCompleted.
        ''' </summary>
        Public Overloads Sub ChangeCustomerStatusAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NewStatus As String, ByVal Username As String, ByVal userState As Object)
            If (Me.ChangeCustomerStatusOperationCompleted Is Nothing) Then
                Me.ChangeCustomerStatusOperationCompleted = AddressOf Me.OnChangeCustomerStatusOperationCompleted
            End If
            ' Keep this order in step with the synchronous ChangeCustomerStatus.
            Me.InvokeAsync("ChangeCustomerStatus", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, NewStatus, Username}, Me.ChangeCustomerStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeCustomerStatusOperationCompleted(ByVal arg As Object)
            ' Results are discarded when ChangeCustomerStatusCompleted has no handler.
            If (Not (Me.ChangeCustomerStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper for subscribers: ChangeCustomerStatusCompletedEventArgs.
                RaiseEvent ChangeCustomerStatusCompleted(Me, New ChangeCustomerStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lookup that takes only DigitalKey and the two customer identifiers and sends no
        ''' Username. The reply has its own type, EziResponseOfCustomerDetailsTHgMB7oL.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/GetCustomerDetails", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomerDetails(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfCustomerDetailsTHgMB7oL
            ' Three values: DigitalKey, EziDebitCustomerID, YourSystemReference.
            Dim results() As Object = Me.Invoke("GetCustomerDetails", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference})
            ' The cast targets the customer-details response type, not EziResponseOfstring, so a
            ' mismatched reply type fails here with InvalidCastException.
            Return CType(results(0),EziResponseOfCustomerDetailsTHgMB7oL)
        End Function
        
        ''' <summary>
        ''' No-state overload of GetCustomerDetailsAsync.
        ''' </summary>
        Public Overloads Sub GetCustomerDetailsAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            Me.GetCustomerDetailsAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background lookup; the details arrive through GetCustomerDetailsCompleted.
        ''' </summary>
        Public Overloads Sub GetCustomerDetailsAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetCustomerDetailsOperationCompleted Is Nothing) Then
                Me.GetCustomerDetailsOperationCompleted = AddressOf Me.OnGetCustomerDetailsOperationCompleted
            End If
            ' Same three-value array as the synchronous lookup.
            Me.InvokeAsync("GetCustomerDetails", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference}, Me.GetCustomerDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomerDetailsOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when GetCustomerDetailsCompleted has no handler.
            If (Not (Me.GetCustomerDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the reply in GetCustomerDetailsCompletedEventArgs.
                RaiseEvent GetCustomerDetailsCompleted(Me, New GetCustomerDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' PaymentAmountInCents is a Long rather than a nullable String, so whether it is sent
        ''' depends on the PaymentAmountInCentsSpecified flag that follows it. XmlIgnore stops the
        ''' flag from being sent as an element of its own. Passing False leaves the amount element
        ''' out of the request, and the Long value is then ignored. Amounts are whole cents: 12.50
        ''' in currency units is passed as 1250.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/AddPayment", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddPayment(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal PaymentAmountInCentsSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' The flag is still placed in the array, right after the amount, because Invoke
            ' matches values to parameters by position, ignored ones included. Dropping it would
            ' shift PaymentReference and Username into the wrong slots, eight values in all.
            Dim results() As Object = Me.Invoke("AddPayment", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, DebitDate, PaymentAmountInCents, PaymentAmountInCentsSpecified, PaymentReference, Username})
            ' The reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload; it passes the amount and its flag through unchanged.
        ''' </summary>
        Public Overloads Sub AddPaymentAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal PaymentReference As String, ByVal Username As String)
            Me.AddPaymentAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, DebitDate, PaymentAmountInCents, PaymentAmountInCentsSpecified, PaymentReference, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background AddPayment; completion goes to AddPaymentCompleted. Call it with
        ''' PaymentAmountInCentsSpecified True, or the amount is not sent.
        ''' </summary>
        Public Overloads Sub AddPaymentAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal PaymentReference As String, ByVal Username As String, ByVal userState As Object)
            If (Me.AddPaymentOperationCompleted Is Nothing) Then
                Me.AddPaymentOperationCompleted = AddressOf Me.OnAddPaymentOperationCompleted
            End If
            ' Same eight-value array as AddPayment, with the flag kept at index 5.
            Me.InvokeAsync("AddPayment", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, DebitDate, PaymentAmountInCents, PaymentAmountInCentsSpecified, PaymentReference, Username}, Me.AddPaymentOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddPaymentOperationCompleted(ByVal arg As Object)
            ' Skipped entirely when AddPaymentCompleted has no handler.
            If (Not (Me.AddPaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: AddPaymentCompletedEventArgs.
                RaiseEvent AddPaymentCompleted(Me, New AddPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same signature and argument order as AddPayment; only the operation name and SOAP action
        ''' differ, so a caller can switch between the two by name alone. Any difference in how the
        ''' server treats the request cannot be seen from this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/AddPaymentUnique", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddPaymentUnique(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal PaymentAmountInCentsSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' Eight values laid out exactly as in AddPayment, with the amount flag at index 5.
            Dim results() As Object = Me.Invoke("AddPaymentUnique", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, DebitDate, PaymentAmountInCents, PaymentAmountInCentsSpecified, PaymentReference, Username})
            ' The reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload of AddPaymentUniqueAsync.
        ''' </summary>
        Public Overloads Sub AddPaymentUniqueAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal PaymentReference As String, ByVal Username As String)
            Me.AddPaymentUniqueAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, DebitDate, PaymentAmountInCents, PaymentAmountInCentsSpecified, PaymentReference, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form; the result comes through AddPaymentUniqueCompleted.
        ''' </summary>
        Public Overloads Sub AddPaymentUniqueAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal PaymentReference As String, ByVal Username As String, ByVal userState As Object)
            If (Me.AddPaymentUniqueOperationCompleted Is Nothing) Then
                Me.AddPaymentUniqueOperationCompleted = AddressOf Me.OnAddPaymentUniqueOperationCompleted
            End If
            ' Must match the array in the synchronous AddPaymentUnique.
            Me.InvokeAsync("AddPaymentUnique", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, DebitDate, PaymentAmountInCents, PaymentAmountInCentsSpecified, PaymentReference, Username}, Me.AddPaymentUniqueOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddPaymentUniqueOperationCompleted(ByVal arg As Object)
            ' No handler on AddPaymentUniqueCompleted means the result is dropped.
            If (Not (Me.AddPaymentUniqueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: AddPaymentUniqueCompletedEventArgs.
                RaiseEvent AddPaymentUniqueCompleted(Me, New AddPaymentUniqueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The order differs from AddPayment: PaymentReference comes before DebitDate and the
        ''' amount, so reusing an AddPayment argument list here would put values in the wrong
        ''' elements. The amount again depends on its Specified flag; with False, only the other
        ''' fields identify the payment.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/DeletePayment", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeletePayment(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal PaymentAmountInCentsSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' Eight values, with PaymentReference at index 3 and the amount flag at index 6.
            Dim results() As Object = Me.Invoke("DeletePayment", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, PaymentReference, DebitDate, PaymentAmountInCents, PaymentAmountInCentsSpecified, Username})
            ' The reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload of DeletePaymentAsync.
        ''' </summary>
        Public Overloads Sub DeletePaymentAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal PaymentReference As String, ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal Username As String)
            Me.DeletePaymentAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, PaymentReference, DebitDate, PaymentAmountInCents, PaymentAmountInCentsSpecified, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background DeletePayment; the outcome arrives through DeletePaymentCompleted.
        ''' </summary>
        Public Overloads Sub DeletePaymentAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal PaymentReference As String, ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal Username As String, ByVal userState As Object)
            If (Me.DeletePaymentOperationCompleted Is Nothing) Then
                Me.DeletePaymentOperationCompleted = AddressOf Me.OnDeletePaymentOperationCompleted
            End If
            ' Keep this order in step with DeletePayment, not with AddPayment.
            Me.InvokeAsync("DeletePayment", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, PaymentReference, DebitDate, PaymentAmountInCents, PaymentAmountInCentsSpecified, Username}, Me.DeletePaymentOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeletePaymentOperationCompleted(ByVal arg As Object)
            ' Dropped silently when DeletePaymentCompleted has no handler.
            If (Not (Me.DeletePaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: DeletePaymentCompletedEventArgs.
                RaiseEvent DeletePaymentCompleted(Me, New DeletePaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The date range comes before the customer identifiers here, unlike the other customer
        ''' operations. Dates are strings sent as given; the client does no parsing or range check.
        ''' The reply type wraps an array of scheduled payments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/GetScheduledPayments", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetScheduledPayments(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DateFrom As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DateTo As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfArrayOfScheduledPaymentTHgMB7oL
            ' Five values: DigitalKey, DateFrom, DateTo, then the two customer identifiers.
            Dim results() As Object = Me.Invoke("GetScheduledPayments", New Object() {DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference})
            ' The cast targets EziResponseOfArrayOfScheduledPaymentTHgMB7oL.
            Return CType(results(0),EziResponseOfArrayOfScheduledPaymentTHgMB7oL)
        End Function
        
        ''' <summary>
        ''' No-state overload of GetScheduledPaymentsAsync.
        ''' </summary>
        Public Overloads Sub GetScheduledPaymentsAsync(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            Me.GetScheduledPaymentsAsync(DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background query; the list arrives through GetScheduledPaymentsCompleted.
        ''' </summary>
        Public Overloads Sub GetScheduledPaymentsAsync(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetScheduledPaymentsOperationCompleted Is Nothing) Then
                Me.GetScheduledPaymentsOperationCompleted = AddressOf Me.OnGetScheduledPaymentsOperationCompleted
            End If
            ' Same date-first ordering as the synchronous call.
            Me.InvokeAsync("GetScheduledPayments", New Object() {DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference}, Me.GetScheduledPaymentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetScheduledPaymentsOperationCompleted(ByVal arg As Object)
            ' Without a GetScheduledPaymentsCompleted handler the list is discarded.
            If (Not (Me.GetScheduledPaymentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: GetScheduledPaymentsCompletedEventArgs.
                RaiseEvent GetScheduledPaymentsCompleted(Me, New GetScheduledPaymentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only DigitalKey and PaymentReference. The status comes back as
        ''' EziResponseOfstring, so the caller reads it from that response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/GetPaymentStatus", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentStatus(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentReference As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' Two values, key then reference.
            Dim results() As Object = Me.Invoke("GetPaymentStatus", New Object() {DigitalKey, PaymentReference})
            ' The reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload of GetPaymentStatusAsync.
        ''' </summary>
        Public Overloads Sub GetPaymentStatusAsync(ByVal DigitalKey As String, ByVal PaymentReference As String)
            Me.GetPaymentStatusAsync(DigitalKey, PaymentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background status query, reported through GetPaymentStatusCompleted.
        ''' </summary>
        Public Overloads Sub GetPaymentStatusAsync(ByVal DigitalKey As String, ByVal PaymentReference As String, ByVal userState As Object)
            If (Me.GetPaymentStatusOperationCompleted Is Nothing) Then
                Me.GetPaymentStatusOperationCompleted = AddressOf Me.OnGetPaymentStatusOperationCompleted
            End If
            ' Same two-value array as GetPaymentStatus.
            Me.InvokeAsync("GetPaymentStatus", New Object() {DigitalKey, PaymentReference}, Me.GetPaymentStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentStatusOperationCompleted(ByVal arg As Object)
            ' Dropped when GetPaymentStatusCompleted has no handler.
            If (Not (Me.GetPaymentStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: GetPaymentStatusCompletedEventArgs.
                RaiseEvent GetPaymentStatusCompleted(Me, New GetPaymentStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same two inputs as GetPaymentStatus, but the reply is the richer
        ''' EziResponseOfPaymentDetailTHgMB7oL.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/GetPaymentDetail", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentDetail(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentReference As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfPaymentDetailTHgMB7oL
            ' Two values: DigitalKey, PaymentReference.
            Dim results() As Object = Me.Invoke("GetPaymentDetail", New Object() {DigitalKey, PaymentReference})
            ' The cast targets the payment-detail response type.
            Return CType(results(0),EziResponseOfPaymentDetailTHgMB7oL)
        End Function
        
        ''' <summary>
        ''' No-state overload of GetPaymentDetailAsync.
        ''' </summary>
        Public Overloads Sub GetPaymentDetailAsync(ByVal DigitalKey As String, ByVal PaymentReference As String)
            Me.GetPaymentDetailAsync(DigitalKey, PaymentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background detail query; the result comes through GetPaymentDetailCompleted.
        ''' </summary>
        Public Overloads Sub GetPaymentDetailAsync(ByVal DigitalKey As String, ByVal PaymentReference As String, ByVal userState As Object)
            If (Me.GetPaymentDetailOperationCompleted Is Nothing) Then
                Me.GetPaymentDetailOperationCompleted = AddressOf Me.OnGetPaymentDetailOperationCompleted
            End If
            ' Same array as the synchronous GetPaymentDetail.
            Me.InvokeAsync("GetPaymentDetail", New Object() {DigitalKey, PaymentReference}, Me.GetPaymentDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentDetailOperationCompleted(ByVal arg As Object)
            ' Dropped when GetPaymentDetailCompleted has no handler.
            If (Not (Me.GetPaymentDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: GetPaymentDetailCompletedEventArgs.
                RaiseEvent GetPaymentDetailCompleted(Me, New GetPaymentDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same inputs as GetPaymentDetail and differs only in the operation name and the
        ''' reply type, EziResponseOfPaymentDetailPlusNextPaymentInfoTHgMB7oL.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/GetPaymentDetailPlusNextPaymentInfo", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentDetailPlusNextPaymentInfo(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentReference As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfPaymentDetailPlusNextPaymentInfoTHgMB7oL
            ' Two values: DigitalKey, PaymentReference.
            Dim results() As Object = Me.Invoke("GetPaymentDetailPlusNextPaymentInfo", New Object() {DigitalKey, PaymentReference})
            ' The cast targets the detail-plus-next-payment response type.
            Return CType(results(0),EziResponseOfPaymentDetailPlusNextPaymentInfoTHgMB7oL)
        End Function
        
        ''' <summary>
        ''' No-state overload of GetPaymentDetailPlusNextPaymentInfoAsync.
        ''' </summary>
        Public Overloads Sub GetPaymentDetailPlusNextPaymentInfoAsync(ByVal DigitalKey As String, ByVal PaymentReference As String)
            Me.GetPaymentDetailPlusNextPaymentInfoAsync(DigitalKey, PaymentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form, reported through GetPaymentDetailPlusNextPaymentInfoCompleted.
        ''' </summary>
        Public Overloads Sub GetPaymentDetailPlusNextPaymentInfoAsync(ByVal DigitalKey As String, ByVal PaymentReference As String, ByVal userState As Object)
            If (Me.GetPaymentDetailPlusNextPaymentInfoOperationCompleted Is Nothing) Then
                Me.GetPaymentDetailPlusNextPaymentInfoOperationCompleted = AddressOf Me.OnGetPaymentDetailPlusNextPaymentInfoOperationCompleted
            End If
            ' Same two-value array as the synchronous call.
            Me.InvokeAsync("GetPaymentDetailPlusNextPaymentInfo", New Object() {DigitalKey, PaymentReference}, Me.GetPaymentDetailPlusNextPaymentInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentDetailPlusNextPaymentInfoOperationCompleted(ByVal arg As Object)
            ' Dropped when no handler is attached to the matching Completed event.
            If (Not (Me.GetPaymentDetailPlusNextPaymentInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: GetPaymentDetailPlusNextPaymentInfoCompletedEventArgs.
                RaiseEvent GetPaymentDetailPlusNextPaymentInfoCompleted(Me, New GetPaymentDetailPlusNextPaymentInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Ten string filters, all nullable, so any filter left as Nothing is sent as a nil element
        ''' rather than omitted. The client does not check DateField, PaymentType or the other
        ''' filters. The reply wraps an array of payments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/GetPayments", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPayments(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentType As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentMethod As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentSource As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DateFrom As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DateTo As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DateField As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfArrayOfPaymentTHgMB7oL
            ' Ten values in signature order: the payment filters, then the date range and
            ' DateField, then the customer identifiers last.
            Dim results() As Object = Me.Invoke("GetPayments", New Object() {DigitalKey, PaymentType, PaymentMethod, PaymentSource, PaymentReference, DateFrom, DateTo, DateField, EziDebitCustomerID, YourSystemReference})
            ' The cast targets EziResponseOfArrayOfPaymentTHgMB7oL.
            Return CType(results(0),EziResponseOfArrayOfPaymentTHgMB7oL)
        End Function
        
        ''' <summary>
        ''' No-state overload of GetPaymentsAsync.
        ''' </summary>
        Public Overloads Sub GetPaymentsAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal PaymentReference As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal DateField As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            Me.GetPaymentsAsync(DigitalKey, PaymentType, PaymentMethod, PaymentSource, PaymentReference, DateFrom, DateTo, DateField, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background payment search; the results arrive through GetPaymentsCompleted.
        ''' </summary>
        Public Overloads Sub GetPaymentsAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal PaymentReference As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal DateField As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetPaymentsOperationCompleted Is Nothing) Then
                Me.GetPaymentsOperationCompleted = AddressOf Me.OnGetPaymentsOperationCompleted
            End If
            ' Must stay in the same order as the synchronous GetPayments array.
            Me.InvokeAsync("GetPayments", New Object() {DigitalKey, PaymentType, PaymentMethod, PaymentSource, PaymentReference, DateFrom, DateTo, DateField, EziDebitCustomerID, YourSystemReference}, Me.GetPaymentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentsOperationCompleted(ByVal arg As Object)
            ' Dropped when GetPaymentsCompleted has no handler.
            If (Not (Me.GetPaymentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: GetPaymentsCompletedEventArgs.
                RaiseEvent GetPaymentsCompleted(Me, New GetPaymentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two numeric inputs each have their own Specified flag, and each flag governs only the
        ''' value just before it. For example, ChangeFromPaymentNumberSpecified False with
        ''' NewPaymentAmountInCentsSpecified True sends the new amount but no payment-number
        ''' element. ApplyToAllFuturePayments and KeepManualPayments are strings passed through
        ''' unchecked.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/ChangeScheduledAmount", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeScheduledAmount(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, ByVal ChangeFromPaymentNumber As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal ChangeFromPaymentNumberSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal ChangeFromDate As String, ByVal NewPaymentAmountInCents As Long, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal NewPaymentAmountInCentsSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal ApplyToAllFuturePayments As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal KeepManualPayments As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' Eleven values; the flags sit at indexes 4 and 8, each straight after the number it
            ' controls.
            Dim results() As Object = Me.Invoke("ChangeScheduledAmount", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromPaymentNumber, ChangeFromPaymentNumberSpecified, ChangeFromDate, NewPaymentAmountInCents, NewPaymentAmountInCentsSpecified, ApplyToAllFuturePayments, KeepManualPayments, Username})
            ' The reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload; both flags pass through unchanged.
        ''' </summary>
        Public Overloads Sub ChangeScheduledAmountAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromPaymentNumber As Integer, ByVal ChangeFromPaymentNumberSpecified As Boolean, ByVal ChangeFromDate As String, ByVal NewPaymentAmountInCents As Long, ByVal NewPaymentAmountInCentsSpecified As Boolean, ByVal ApplyToAllFuturePayments As String, ByVal KeepManualPayments As String, ByVal Username As String)
            Me.ChangeScheduledAmountAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromPaymentNumber, ChangeFromPaymentNumberSpecified, ChangeFromDate, NewPaymentAmountInCents, NewPaymentAmountInCentsSpecified, ApplyToAllFuturePayments, KeepManualPayments, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form, reported through ChangeScheduledAmountCompleted.
        ''' </summary>
        Public Overloads Sub ChangeScheduledAmountAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromPaymentNumber As Integer, ByVal ChangeFromPaymentNumberSpecified As Boolean, ByVal ChangeFromDate As String, ByVal NewPaymentAmountInCents As Long, ByVal NewPaymentAmountInCentsSpecified As Boolean, ByVal ApplyToAllFuturePayments As String, ByVal KeepManualPayments As String, ByVal Username As String, ByVal userState As Object)
            If (Me.ChangeScheduledAmountOperationCompleted Is Nothing) Then
                Me.ChangeScheduledAmountOperationCompleted = AddressOf Me.OnChangeScheduledAmountOperationCompleted
            End If
            ' Same eleven-value order as the synchronous call.
            Me.InvokeAsync("ChangeScheduledAmount", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromPaymentNumber, ChangeFromPaymentNumberSpecified, ChangeFromDate, NewPaymentAmountInCents, NewPaymentAmountInCentsSpecified, ApplyToAllFuturePayments, KeepManualPayments, Username}, Me.ChangeScheduledAmountOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeScheduledAmountOperationCompleted(ByVal arg As Object)
            ' Dropped when ChangeScheduledAmountCompleted has no handler.
            If (Not (Me.ChangeScheduledAmountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: ChangeScheduledAmountCompletedEventArgs.
                RaiseEvent ChangeScheduledAmountCompleted(Me, New ChangeScheduledAmountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has the longest argument list here, with four numeric values each paired with a
        ''' Specified flag: DayOfMonth, PaymentAmountInCents, LimitToNumberOfPayments and
        ''' LimitToTotalAmountInCents. Any numeric value whose flag is False is left out of the
        ''' request, so for example the two limits can be omitted independently.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/CreateSchedule", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateSchedule(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal ScheduleStartDate As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SchedulePeriodType As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DayOfWeek As String, ByVal DayOfMonth As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal DayOfMonthSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal FirstWeekOfMonth As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SecondWeekOfMonth As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal ThirdWeekOfMonth As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal FourthWeekOfMonth As String, ByVal PaymentAmountInCents As Long, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal PaymentAmountInCentsSpecified As Boolean, ByVal LimitToNumberOfPayments As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal LimitToNumberOfPaymentsSpecified As Boolean, ByVal LimitToTotalAmountInCents As Long, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal LimitToTotalAmountInCentsSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal KeepManualPayments As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' Twenty values. DayOfMonth and its flag are at indexes 6 and 7, the four
            ' week-of-month strings at 8 to 11, the amount pair at 12 and 13, and the two limit
            ' pairs at 14 to 17; KeepManualPayments and Username close the list.
            Dim results() As Object = Me.Invoke("CreateSchedule", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ScheduleStartDate, SchedulePeriodType, DayOfWeek, DayOfMonth, DayOfMonthSpecified, FirstWeekOfMonth, SecondWeekOfMonth, ThirdWeekOfMonth, FourthWeekOfMonth, PaymentAmountInCents, PaymentAmountInCentsSpecified, LimitToNumberOfPayments, LimitToNumberOfPaymentsSpecified, LimitToTotalAmountInCents, LimitToTotalAmountInCentsSpecified, KeepManualPayments, Username})
            ' The reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload; all four flags pass through unchanged.
        ''' </summary>
        Public Overloads Sub CreateScheduleAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ScheduleStartDate As String, ByVal SchedulePeriodType As String, ByVal DayOfWeek As String, ByVal DayOfMonth As Integer, ByVal DayOfMonthSpecified As Boolean, ByVal FirstWeekOfMonth As String, ByVal SecondWeekOfMonth As String, ByVal ThirdWeekOfMonth As String, ByVal FourthWeekOfMonth As String, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal LimitToNumberOfPayments As Integer, ByVal LimitToNumberOfPaymentsSpecified As Boolean, ByVal LimitToTotalAmountInCents As Long, ByVal LimitToTotalAmountInCentsSpecified As Boolean, ByVal KeepManualPayments As String, ByVal Username As String)
            Me.CreateScheduleAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, ScheduleStartDate, SchedulePeriodType, DayOfWeek, DayOfMonth, DayOfMonthSpecified, FirstWeekOfMonth, SecondWeekOfMonth, ThirdWeekOfMonth, FourthWeekOfMonth, PaymentAmountInCents, PaymentAmountInCentsSpecified, LimitToNumberOfPayments, LimitToNumberOfPaymentsSpecified, LimitToTotalAmountInCents, LimitToTotalAmountInCentsSpecified, KeepManualPayments, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background CreateSchedule; completion goes to CreateScheduleCompleted.
        ''' </summary>
        Public Overloads Sub CreateScheduleAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ScheduleStartDate As String, ByVal SchedulePeriodType As String, ByVal DayOfWeek As String, ByVal DayOfMonth As Integer, ByVal DayOfMonthSpecified As Boolean, ByVal FirstWeekOfMonth As String, ByVal SecondWeekOfMonth As String, ByVal ThirdWeekOfMonth As String, ByVal FourthWeekOfMonth As String, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal LimitToNumberOfPayments As Integer, ByVal LimitToNumberOfPaymentsSpecified As Boolean, ByVal LimitToTotalAmountInCents As Long, ByVal LimitToTotalAmountInCentsSpecified As Boolean, ByVal KeepManualPayments As String, ByVal Username As String, ByVal userState As Object)
            If (Me.CreateScheduleOperationCompleted Is Nothing) Then
                Me.CreateScheduleOperationCompleted = AddressOf Me.OnCreateScheduleOperationCompleted
            End If
            ' Must match the twenty-value array above index for index.
            Me.InvokeAsync("CreateSchedule", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ScheduleStartDate, SchedulePeriodType, DayOfWeek, DayOfMonth, DayOfMonthSpecified, FirstWeekOfMonth, SecondWeekOfMonth, ThirdWeekOfMonth, FourthWeekOfMonth, PaymentAmountInCents, PaymentAmountInCentsSpecified, LimitToNumberOfPayments, LimitToNumberOfPaymentsSpecified, LimitToTotalAmountInCents, LimitToTotalAmountInCentsSpecified, KeepManualPayments, Username}, Me.CreateScheduleOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateScheduleOperationCompleted(ByVal arg As Object)
            ' Dropped when CreateScheduleCompleted has no handler.
            If (Not (Me.CreateScheduleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: CreateScheduleCompletedEventArgs.
                RaiseEvent CreateScheduleCompleted(Me, New CreateScheduleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the customer identifiers, KeepManualPayments and Username, and has no numeric
        ''' arguments or Specified flags.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/ClearSchedule", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ClearSchedule(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal KeepManualPayments As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' Five values in signature order.
            Dim results() As Object = Me.Invoke("ClearSchedule", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, KeepManualPayments, Username})
            ' The reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload of ClearScheduleAsync.
        ''' </summary>
        Public Overloads Sub ClearScheduleAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal KeepManualPayments As String, ByVal Username As String)
            Me.ClearScheduleAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, KeepManualPayments, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form, reported through ClearScheduleCompleted.
        ''' </summary>
        Public Overloads Sub ClearScheduleAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal KeepManualPayments As String, ByVal Username As String, ByVal userState As Object)
            If (Me.ClearScheduleOperationCompleted Is Nothing) Then
                Me.ClearScheduleOperationCompleted = AddressOf Me.OnClearScheduleOperationCompleted
            End If
            ' Same five-value order as ClearSchedule.
            Me.InvokeAsync("ClearSchedule", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, KeepManualPayments, Username}, Me.ClearScheduleOperationCompleted, userState)
        End Sub
        
        Private Sub OnClearScheduleOperationCompleted(ByVal arg As Object)
            ' Dropped when ClearScheduleCompleted has no handler.
            If (Not (Me.ClearScheduleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: ClearScheduleCompletedEventArgs.
                RaiseEvent ClearScheduleCompleted(Me, New ClearScheduleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ChangeFromDate and PaymentReference are both passed, and then ChangeToDate. All are
        ''' nullable strings, so whichever is unused can be left as Nothing and goes out as a nil
        ''' element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/ChangeScheduledDate", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeScheduledDate(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal ChangeFromDate As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal ChangeToDate As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal KeepManualPayments As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' Eight values; PaymentReference sits between the two dates, at index 4.
            Dim results() As Object = Me.Invoke("ChangeScheduledDate", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromDate, PaymentReference, ChangeToDate, KeepManualPayments, Username})
            ' The reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload of ChangeScheduledDateAsync.
        ''' </summary>
        Public Overloads Sub ChangeScheduledDateAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromDate As String, ByVal PaymentReference As String, ByVal ChangeToDate As String, ByVal KeepManualPayments As String, ByVal Username As String)
            Me.ChangeScheduledDateAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromDate, PaymentReference, ChangeToDate, KeepManualPayments, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form, reported through ChangeScheduledDateCompleted.
        ''' </summary>
        Public Overloads Sub ChangeScheduledDateAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromDate As String, ByVal PaymentReference As String, ByVal ChangeToDate As String, ByVal KeepManualPayments As String, ByVal Username As String, ByVal userState As Object)
            If (Me.ChangeScheduledDateOperationCompleted Is Nothing) Then
                Me.ChangeScheduledDateOperationCompleted = AddressOf Me.OnChangeScheduledDateOperationCompleted
            End If
            ' Same eight-value order as the synchronous call.
            Me.InvokeAsync("ChangeScheduledDate", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromDate, PaymentReference, ChangeToDate, KeepManualPayments, Username}, Me.ChangeScheduledDateOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeScheduledDateOperationCompleted(ByVal arg As Object)
            ' Dropped when ChangeScheduledDateCompleted has no handler.
            If (Not (Me.ChangeScheduledDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: ChangeScheduledDateCompletedEventArgs.
                RaiseEvent ChangeScheduledDateCompleted(Me, New ChangeScheduledDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike most operations, this one takes no DigitalKey: the single value ParameterToTest
        ''' is the whole request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/TestFunction", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestFunction(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal ParameterToTest As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' A one-element array holding ParameterToTest.
            Dim results() As Object = Me.Invoke("TestFunction", New Object() {ParameterToTest})
            ' The reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload of TestFunctionAsync.
        ''' </summary>
        Public Overloads Sub TestFunctionAsync(ByVal ParameterToTest As String)
            Me.TestFunctionAsync(ParameterToTest, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form, reported through TestFunctionCompleted.
        ''' </summary>
        Public Overloads Sub TestFunctionAsync(ByVal ParameterToTest As String, ByVal userState As Object)
            If (Me.TestFunctionOperationCompleted Is Nothing) Then
                Me.TestFunctionOperationCompleted = AddressOf Me.OnTestFunctionOperationCompleted
            End If
            ' Same one-element array as the synchronous call.
            Me.InvokeAsync("TestFunction", New Object() {ParameterToTest}, Me.TestFunctionOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestFunctionOperationCompleted(ByVal arg As Object)
            ' Dropped when TestFunctionCompleted has no handler.
            If (Not (Me.TestFunctionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: TestFunctionCompletedEventArgs.
                RaiseEvent TestFunctionCompleted(Me, New TestFunctionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The answer comes back as EziResponseOfstring, not as a Boolean, so the caller reads the
        ''' outcome from that response. BankAccountBSB is sent as given, with no formatting applied.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/IsBsbValid", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsBsbValid(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal BankAccountBSB As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' Two values: DigitalKey, BankAccountBSB.
            Dim results() As Object = Me.Invoke("IsBsbValid", New Object() {DigitalKey, BankAccountBSB})
            ' The reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload of IsBsbValidAsync.
        ''' </summary>
        Public Overloads Sub IsBsbValidAsync(ByVal DigitalKey As String, ByVal BankAccountBSB As String)
            Me.IsBsbValidAsync(DigitalKey, BankAccountBSB, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background check, reported through IsBsbValidCompleted.
        ''' </summary>
        Public Overloads Sub IsBsbValidAsync(ByVal DigitalKey As String, ByVal BankAccountBSB As String, ByVal userState As Object)
            If (Me.IsBsbValidOperationCompleted Is Nothing) Then
                Me.IsBsbValidOperationCompleted = AddressOf Me.OnIsBsbValidOperationCompleted
            End If
            ' Same two-value array as IsBsbValid.
            Me.InvokeAsync("IsBsbValid", New Object() {DigitalKey, BankAccountBSB}, Me.IsBsbValidOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsBsbValidOperationCompleted(ByVal arg As Object)
            ' Dropped when IsBsbValidCompleted has no handler.
            If (Not (Me.IsBsbValidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: IsBsbValidCompletedEventArgs.
                RaiseEvent IsBsbValidCompleted(Me, New IsBsbValidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Needs only DigitalKey, and again the answer arrives as EziResponseOfstring rather than a
        ''' Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/IsSystemLocked", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsSystemLocked(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' A one-element array holding DigitalKey.
            Dim results() As Object = Me.Invoke("IsSystemLocked", New Object() {DigitalKey})
            ' The reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' No-state overload of IsSystemLockedAsync.
        ''' </summary>
        Public Overloads Sub IsSystemLockedAsync(ByVal DigitalKey As String)
            Me.IsSystemLockedAsync(DigitalKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form, reported through IsSystemLockedCompleted.
        ''' </summary>
        Public Overloads Sub IsSystemLockedAsync(ByVal DigitalKey As String, ByVal userState As Object)
            If (Me.IsSystemLockedOperationCompleted Is Nothing) Then
                Me.IsSystemLockedOperationCompleted = AddressOf Me.OnIsSystemLockedOperationCompleted
            End If
            ' Same one-element array as the synchronous call.
            Me.InvokeAsync("IsSystemLocked", New Object() {DigitalKey}, Me.IsSystemLockedOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsSystemLockedOperationCompleted(ByVal arg As Object)
            ' Dropped when IsSystemLockedCompleted has no handler.
            If (Not (Me.IsSystemLockedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: IsSystemLockedCompletedEventArgs.
                RaiseEvent IsSystemLockedCompleted(Me, New IsSystemLockedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation with no parameters at all; the request is just the empty wrapper
        ''' element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/PaymentExchangeVersion", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PaymentExchangeVersion() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' New Object(-1) {} is a zero-length array, because a VB upper bound of -1 means no
            ' elements. Invoke still needs an array here, just an empty one.
            Dim results() As Object = Me.Invoke("PaymentExchangeVersion", New Object(-1) {})
            ' The reply is cast to EziResponseOfstring.
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' The Nothing passed here is the userState of the other overload, not a request argument.
        ''' </summary>
        Public Overloads Sub PaymentExchangeVersionAsync()
            Me.PaymentExchangeVersionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form, reported through PaymentExchangeVersionCompleted.
        ''' </summary>
        Public Overloads Sub PaymentExchangeVersionAsync(ByVal userState As Object)
            If (Me.PaymentExchangeVersionOperationCompleted Is Nothing) Then
                Me.PaymentExchangeVersionOperationCompleted = AddressOf Me.OnPaymentExchangeVersionOperationCompleted
            End If
            ' Same empty argument array as the synchronous call.
            Me.InvokeAsync("PaymentExchangeVersion", New Object(-1) {}, Me.PaymentExchangeVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnPaymentExchangeVersionOperationCompleted(ByVal arg As Object)
            ' Dropped when PaymentExchangeVersionCompleted has no handler.
            If (Not (Me.PaymentExchangeVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: PaymentExchangeVersionCompletedEventArgs.
                RaiseEvent PaymentExchangeVersionCompleted(Me, New PaymentExchangeVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' PaymentID and BankReceiptID are both nullable strings, and the refund amount is a Long
        ''' in cents with its own Specified flag. With the flag False, no amount element is sent.
        ''' The reply type is EziResponseOfRefundPaymentTHgMB7oL, and no Username is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/ProcessRefund", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProcessRefund(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal BankReceiptID As String, ByVal RefundAmountInCents As Long, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal RefundAmountInCentsSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfRefundPaymentTHgMB7oL
            ' Five values, with the amount flag last at index 4.
            Dim results() As Object = Me.Invoke("ProcessRefund", New Object() {DigitalKey, PaymentID, BankReceiptID, RefundAmountInCents, RefundAmountInCentsSpecified})
            ' The cast targets the refund response type.
            Return CType(results(0),EziResponseOfRefundPaymentTHgMB7oL)
        End Function
        
        ''' <summary>
        ''' No-state overload; the amount and its flag pass through unchanged.
        ''' </summary>
        Public Overloads Sub ProcessRefundAsync(ByVal DigitalKey As String, ByVal PaymentID As String, ByVal BankReceiptID As String, ByVal RefundAmountInCents As Long, ByVal RefundAmountInCentsSpecified As Boolean)
            Me.ProcessRefundAsync(DigitalKey, PaymentID, BankReceiptID, RefundAmountInCents, RefundAmountInCentsSpecified, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background refund, reported through ProcessRefundCompleted.
        ''' </summary>
        Public Overloads Sub ProcessRefundAsync(ByVal DigitalKey As String, ByVal PaymentID As String, ByVal BankReceiptID As String, ByVal RefundAmountInCents As Long, ByVal RefundAmountInCentsSpecified As Boolean, ByVal userState As Object)
            If (Me.ProcessRefundOperationCompleted Is Nothing) Then
                Me.ProcessRefundOperationCompleted = AddressOf Me.OnProcessRefundOperationCompleted
            End If
            ' Same five-value order as ProcessRefund.
            Me.InvokeAsync("ProcessRefund", New Object() {DigitalKey, PaymentID, BankReceiptID, RefundAmountInCents, RefundAmountInCentsSpecified}, Me.ProcessRefundOperationCompleted, userState)
        End Sub
        
        Private Sub OnProcessRefundOperationCompleted(ByVal arg As Object)
            ' Dropped when ProcessRefundCompleted has no handler.
            If (Not (Me.ProcessRefundCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: ProcessRefundCompletedEventArgs.
                RaiseEvent ProcessRefundCompleted(Me, New ProcessRefundCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes DigitalKey, YourPayerNumber and Username; the reply type is
        ''' EziResponseOfDataTHgMB7oL.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/GetBPayCRN", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBPayCRN(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourPayerNumber As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfDataTHgMB7oL
            ' Three values in signature order.
            Dim results() As Object = Me.Invoke("GetBPayCRN", New Object() {DigitalKey, YourPayerNumber, Username})
            ' The cast targets EziResponseOfDataTHgMB7oL.
            Return CType(results(0),EziResponseOfDataTHgMB7oL)
        End Function
        
        ''' <summary>
        ''' No-state overload of GetBPayCRNAsync.
        ''' </summary>
        Public Overloads Sub GetBPayCRNAsync(ByVal DigitalKey As String, ByVal YourPayerNumber As String, ByVal Username As String)
            Me.GetBPayCRNAsync(DigitalKey, YourPayerNumber, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form, reported through GetBPayCRNCompleted.
        ''' </summary>
        Public Overloads Sub GetBPayCRNAsync(ByVal DigitalKey As String, ByVal YourPayerNumber As String, ByVal Username As String, ByVal userState As Object)
            If (Me.GetBPayCRNOperationCompleted Is Nothing) Then
                Me.GetBPayCRNOperationCompleted = AddressOf Me.OnGetBPayCRNOperationCompleted
            End If
            ' Same three-value array as the synchronous call.
            Me.InvokeAsync("GetBPayCRN", New Object() {DigitalKey, YourPayerNumber, Username}, Me.GetBPayCRNOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBPayCRNOperationCompleted(ByVal arg As Object)
            ' Dropped when GetBPayCRNCompleted has no handler.
            If (Not (Me.GetBPayCRNCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: GetBPayCRNCompletedEventArgs.
                RaiseEvent GetBPayCRNCompleted(Me, New GetBPayCRNCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Adds a PaymentSource string to the customer identifiers and Username. The reply wraps an
        ''' array of customer fees.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/GetCustomerFees", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomerFees(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentSource As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfArrayOfCustomerFeeTHgMB7oL
            ' Five values, with PaymentSource at index 3.
            Dim results() As Object = Me.Invoke("GetCustomerFees", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, PaymentSource, Username})
            ' The cast targets EziResponseOfArrayOfCustomerFeeTHgMB7oL.
            Return CType(results(0),EziResponseOfArrayOfCustomerFeeTHgMB7oL)
        End Function
        
        ''' <summary>
        ''' No-state overload of GetCustomerFeesAsync.
        ''' </summary>
        Public Overloads Sub GetCustomerFeesAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal PaymentSource As String, ByVal Username As String)
            Me.GetCustomerFeesAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, PaymentSource, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background form, reported through GetCustomerFeesCompleted.
        ''' </summary>
        Public Overloads Sub GetCustomerFeesAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal PaymentSource As String, ByVal Username As String, ByVal userState As Object)
            If (Me.GetCustomerFeesOperationCompleted Is Nothing) Then
                Me.GetCustomerFeesOperationCompleted = AddressOf Me.OnGetCustomerFeesOperationCompleted
            End If
            ' Same five-value order as GetCustomerFees.
            Me.InvokeAsync("GetCustomerFees", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, PaymentSource, Username}, Me.GetCustomerFeesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomerFeesOperationCompleted(ByVal arg As Object)
            ' Dropped when GetCustomerFeesCompleted has no handler.
            If (Not (Me.GetCustomerFeesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: GetCustomerFeesCompletedEventArgs.
                RaiseEvent GetCustomerFeesCompleted(Me, New GetCustomerFeesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CustomerStatus, OrderBy and Order are passed through as strings. PageNumber is an
        ''' Integer controlled by PageNumberSpecified, so with the flag False no page number element
        ''' is sent. The reply wraps an array of customers.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/INonPCIService/GetCustomerList", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomerList(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal CustomerStatus As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal OrderBy As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Order As String, ByVal PageNumber As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal PageNumberSpecified As Boolean) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfArrayOfCustomerTHgMB7oL
            ' Eight values, ending with PageNumber at index 6 and its flag at index 7.
            Dim results() As Object = Me.Invoke("GetCustomerList", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, CustomerStatus, OrderBy, Order, PageNumber, PageNumberSpecified})
            ' The cast targets EziResponseOfArrayOfCustomerTHgMB7oL.
            Return CType(results(0),EziResponseOfArrayOfCustomerTHgMB7oL)
        End Function
        
        ''' <summary>
        ''' No-state overload; the page number and its flag pass through unchanged.
        ''' </summary>
        Public Overloads Sub GetCustomerListAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal CustomerStatus As String, ByVal OrderBy As String, ByVal Order As String, ByVal PageNumber As Integer, ByVal PageNumberSpecified As Boolean)
            Me.GetCustomerListAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, CustomerStatus, OrderBy, Order, PageNumber, PageNumberSpecified, Nothing)
        End Sub
        
        ''' <summary>
        ''' Background listing, reported through GetCustomerListCompleted.
        ''' </summary>
        Public Overloads Sub GetCustomerListAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal CustomerStatus As String, ByVal OrderBy As String, ByVal Order As String, ByVal PageNumber As Integer, ByVal PageNumberSpecified As Boolean, ByVal userState As Object)
            If (Me.GetCustomerListOperationCompleted Is Nothing) Then
                Me.GetCustomerListOperationCompleted = AddressOf Me.OnGetCustomerListOperationCompleted
            End If
            ' Same eight-value order as GetCustomerList.
            Me.InvokeAsync("GetCustomerList", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, CustomerStatus, OrderBy, Order, PageNumber, PageNumberSpecified}, Me.GetCustomerListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomerListOperationCompleted(ByVal arg As Object)
            ' Dropped when GetCustomerListCompleted has no handler.
            If (Not (Me.GetCustomerListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed wrapper: GetCustomerListCompletedEventArgs.
                RaiseEvent GetCustomerListCompleted(Me, New GetCustomerListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base method only to forward to it. userState must be the very object passed
        ''' to an ...Async overload for that pending call to be found.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a Url counts as a local endpoint: the host must equal localhost,
        ''' compared without regard to case, and the port must be 1024 or above. Examples: host
        ''' LOCALHOST on port 8080 gives True, and localhost on port 80 gives False. A loopback
        ''' address written as digits also gives False, since only the host name text is compared.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal urlToCheck As String) As Boolean
            ' Nothing and the empty string give False before any parsing.
            If ((urlToCheck Is Nothing)  _
                        OrElse (urlToCheck Is String.Empty)) Then
                Return false
            End If
            ' Any other string is parsed as an absolute URI. A relative path or malformed text
            ' throws UriFormatException back to the caller, which is the Url setter or the default
            ' constructor.
            Dim wsUri As System.Uri = New System.Uri(urlToCheck)
            ' When the Url names no port, Uri supplies the scheme default, 80 for http or 443 for
            ' https. Both are below 1024, so a localhost Url without an explicit high port is not
            ' treated as local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
