Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EziPayments
    
    ''' <summary>
    ''' This is the client for the PaymentExchange SOAP binding. Each operation appears three ways:
    ''' a blocking method that returns the result or throws, an Async pair that starts the call and
    ''' reports through a ...Completed event, and a private callback that raises that event. The
    ''' class inherits the WSE 3.0 client base, so that library's SOAP filters and any policy set on
    ''' the instance apply to every request. The debugger steps over all members of this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="PaymentExchangeSoap", [Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class PaymentExchange
        Inherits Microsoft.Web.Services3.WebServicesClientProtocol
        
        ''' <summary>
        ''' There is one cached completion callback per operation. Each stays Nothing until the
        ''' first Async call for that operation, and all are private to this instance.
        ''' </summary>
        Private AddCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the delegate for OnEditCustomerDetailsOperationCompleted. Only the userState
        ''' overload of EditCustomerDetailsAsync assigns it, so an instance that only makes blocking
        ''' EditCustomerDetails calls leaves it Nothing for its whole life.
        ''' </summary>
        Private EditCustomerDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Once set, this refers to OnEditCustomerBankAccountOperationCompleted bound to this
        ''' instance. The delegate therefore holds a reference to the PaymentExchange that created
        ''' it.
        ''' </summary>
        Private EditCustomerBankAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Every EditCustomerCreditCardAsync call on this instance passes this same delegate.
        ''' Overlapping card edits all complete through one callback, and only their userState tells
        ''' them apart.
        ''' </summary>
        Private EditCustomerCreditCardOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Read by ChangeCustomerStatusAsync right after its Nothing check, so by the time
        ''' InvokeAsync runs the field is never Nothing.
        ''' </summary>
        Private ChangeCustomerStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is distinct from the field for GetCustomerDetails below. The string and DataSet
        ''' forms of the customer lookup each keep their own callback and raise their own event.
        ''' </summary>
        Private GetCustomerDetailsXmlStringOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled lazily by GetCustomerDetailsAsync. Its target casts its argument and raises
        ''' GetCustomerDetailsCompleted.
        ''' </summary>
        Private GetCustomerDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Used only by the V2 string lookup. Mixing it up with the non-V2 field would route V2
        ''' completions to the wrong event.
        ''' </summary>
        Private GetCustomerDetailsXmlStringV2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for the V2 DataSet customer lookup. It is assigned at most once per
        ''' instance, on the first GetCustomerDetailsV2Async call.
        ''' </summary>
        Private GetCustomerDetailsV2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Used by AddPaymentAsync. A blocking AddPayment call goes through Invoke and never reads
        ''' this field.
        ''' </summary>
        Private AddPaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for DeletePayment completions. The field is private, so outside code
        ''' cannot replace the delegate the base class calls.
        ''' </summary>
        Private DeletePaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Keeps the delegate for the string form of the processed-payments query, separate from
        ''' the DataSet form below.
        ''' </summary>
        Private GetProcessedPaymentsXmlStringOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Assigned on the first GetProcessedPaymentsAsync call and reused after that, so later
        ''' calls allocate no new delegate.
        ''' </summary>
        Private GetProcessedPaymentsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for the string form of the scheduled-payments query.
        ''' </summary>
        Private GetScheduledPaymentsXmlStringOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for the DataSet form of the scheduled-payments query. It is filled the
        ''' same lazy way as every other field in this group.
        ''' </summary>
        Private GetScheduledPaymentsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Belongs to the V2 string scheduled-payments call. Each V2 operation has its own field,
        ''' event and callback, separate from the non-V2 one.
        ''' </summary>
        Private GetScheduledPaymentsXmlStringV2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetScheduledPaymentsV2Async. Its target raises
        ''' GetScheduledPaymentsV2Completed.
        ''' </summary>
        Private GetScheduledPaymentsV2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for AddBankDebitAsync, created on the first call made through either of
        ''' its overloads.
        ''' </summary>
        Private AddBankDebitOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for AddCardDebitAsync. The nineteen request values are not kept here;
        ''' only the delegate is stored.
        ''' </summary>
        Private AddCardDebitOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for the payment status query. It points at
        ''' OnGetPaymentStatusOperationCompleted once set.
        ''' </summary>
        Private GetPaymentStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Belongs to the string form of the payment detail lookup, not to the V2 string form,
        ''' which has its own field further down.
        ''' </summary>
        Private GetPaymentDetailXmlStringOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for the non-V2 DataSet payment detail lookup.
        ''' </summary>
        Private GetPaymentDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for the string form of the detail-plus-next-payment lookup.
        ''' </summary>
        Private GetPaymentDetailPlusNextPaymentInfoXmlStringOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for the DataSet form of the detail-plus-next-payment lookup.
        ''' </summary>
        Private GetPaymentDetailPlusNextPaymentInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Used by ProcessRealtimeCreditCardPaymentAsync. Its target passes the whole response
        ''' array, including all five output values, into the event args.
        ''' </summary>
        Private ProcessRealtimeCreditCardPaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for GetPaymentsAsync. The Ex and XmlString variants each have their own
        ''' field below.
        ''' </summary>
        Private GetPaymentsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for the DataSet form of GetPaymentsEx.
        ''' </summary>
        Private GetPaymentsExOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for the string form of GetPaymentsEx.
        ''' </summary>
        Private GetPaymentsExXmlStringOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for the string form of GetPayments. It is declared after the Ex fields,
        ''' but the order of declaration has no effect.
        ''' </summary>
        Private GetPaymentsXmlStringOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for the V2 string form of the payment detail lookup.
        ''' </summary>
        Private GetPaymentDetailXmlStringV2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for the V2 DataSet form of the payment detail lookup.
        ''' </summary>
        Private GetPaymentDetailV2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for ChangeScheduledAmountAsync.
        ''' </summary>
        Private ChangeScheduledAmountOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for ChangeScheduledAmountV2Async. Its target raises
        ''' ChangeScheduledAmountV2Completed, not the non-V2 event.
        ''' </summary>
        Private ChangeScheduledAmountV2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for CreateScheduleAsync.
        ''' </summary>
        Private CreateScheduleOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for CreateScheduleV2Async.
        ''' </summary>
        Private CreateScheduleV2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for ClearScheduleAsync.
        ''' </summary>
        Private ClearScheduleOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for ClearScheduleV2Async.
        ''' </summary>
        Private ClearScheduleV2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for ChangeScheduledDateAsync. There is only one version of this
        ''' operation, so there is no V2 field beside it.
        ''' </summary>
        Private ChangeScheduledDateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for TestFunctionAsync.
        ''' </summary>
        Private TestFunctionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for IsBsbValidAsync.
        ''' </summary>
        Private IsBsbValidOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Belongs to the IsSytemLocked operation and is kept apart from
        ''' IsSystemLockedOperationCompleted at the end of this group. Each of the two completes
        ''' through its own callback.
        ''' </summary>
        Private IsSytemLockedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for PaymentExchangeVersionAsync, the one asynchronous call that sends an
        ''' empty argument array.
        ''' </summary>
        Private PaymentExchangeVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Belongs to IsSystemLocked, the correctly spelled counterpart of the IsSytemLocked
        ''' operation above.
        ''' </summary>
        Private IsSystemLockedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is False only while the credentials were switched on by the constructor for a
        ''' localhost endpoint. That is the one state in which the Url setter may switch them back
        ''' off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes no arguments, so the only way to reach a different endpoint is to set Url after
        ''' construction. That setter then applies its own credential rule.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs before any endpoint is assigned. When Url is set below,
            ' MyBase.Url holds no endpoint yet, so the old-value test inside the Url setter sees
            ' that starting value rather than a previous endpoint.
            MyBase.New
            ' The endpoint is read from application settings each time an instance is built, so
            ' changing the setting affects only instances created afterwards. A relative or
            ' malformed value here makes IsLocalFileSystemWebService throw UriFormatException, and
            ' construction fails.
            Me.Url = My.MySettings.Default.KM5_EziPayments_PaymentExchange
            ' Default credentials are enabled automatically only for an endpoint that
            ' IsLocalFileSystemWebService accepts: host localhost on a port of 1024 or above.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the Shadows UseDefaultCredentials setter, which
                ' also sets useDefaultCredentialsSetExplicitly to True. The next statement
                ' therefore has to stay after this one to put the flag back to False. If the two
                ' were swapped, the flag would end up True and the Url setter could never undo the
                ' automatic choice.
                Me.UseDefaultCredentials = true
                ' The flag stays False so that the choice above counts as automatic and can be
                ' undone when Url later moves off localhost.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the flag is set to True at once. From then on, only a
                ' caller setting UseDefaultCredentials changes the credentials, never a Url
                ' change.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This uses Shadows, not Overrides, so the credential reset runs only when Url is set
        ''' through a PaymentExchange reference. Code that holds this object as a
        ''' WebServicesClientProtocol, or as any other base type, sets the base property directly
        ''' and skips the reset.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads the base property. A Url set through a base-type reference, which skips
                ' the Shadows setter, is still what this getter returns, so both views always
                ' agree.
                Return MyBase.Url
            End Get
            Set
                ' This test reads MyBase.Url before the assignment below, so it compares the old
                ' endpoint with the new one. If the assignment came first, the old-is-local test
                ' would see the new value. Credentials are switched off only when three things
                ' hold: the endpoint moves from a localhost one to a non-local one, and no caller
                ' has set UseDefaultCredentials. For example, the constructor turns them on for
                ' localhost on port 8080; Url is then pointed at a remote host, and the default
                ' network credentials are no longer offered to it.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes MyBase directly rather than going through the Shadows property,
                    ' so the automatic reset does not count as an explicit choice. Moving back to
                    ' a localhost endpoint later does not switch the credentials on again; only
                    ' the constructor does that.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The assignment must stay after the credential check above, because that check
                ' depends on MyBase.Url still holding the old endpoint.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is also Shadows. Setting it through a base-type reference changes the credentials
        ''' without raising the explicit flag, so a later Url change can still turn them off.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Returns the base value, so credentials set by the constructor, by the Url
                ' setter's reset or through a base-type reference all show up here.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value is written first and then the flag is raised. Setting True counts
                ' as explicit too. For example, setting True here and then moving Url from
                ' localhost:8080 to a remote host leaves the credentials on, because the Url
                ' setter now skips its reset.
                MyBase.UseDefaultCredentials = value
                ' Once a caller has set this, the Url setter never overrides that choice, whatever
                ' the old and new endpoints are.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' These events fire only for calls started with the matching Async method; the blocking
        ''' methods never raise them. A handler attached after a call completes does not see that
        ''' completion.
        ''' </summary>
        Public Event AddCustomerCompleted As AddCustomerCompletedEventHandler
        
        ''' <summary>
        ''' The callback checks this event's hidden field when the call completes, not when it
        ''' starts. A handler attached while an EditCustomerDetailsAsync call is still pending
        ''' therefore does see that call's completion.
        ''' </summary>
        Public Event EditCustomerDetailsCompleted As EditCustomerDetailsCompletedEventHandler
        
        ''' <summary>
        ''' Raised with Me as the sender, so one handler shared across several PaymentExchange
        ''' instances can tell which instance finished the bank account edit.
        ''' </summary>
        Public Event EditCustomerBankAccountCompleted As EditCustomerBankAccountCompletedEventHandler
        
        ''' <summary>
        ''' When several handlers are attached, they run in the order they were added, and each
        ''' receives the same args object.
        ''' </summary>
        Public Event EditCustomerCreditCardCompleted As EditCustomerCreditCardCompletedEventHandler
        
        ''' <summary>
        ''' If a handler throws, handlers attached after it do not run. The exception comes out of
        ''' the completion callback on the captured context, not out of ChangeCustomerStatusAsync.
        ''' </summary>
        Public Event ChangeCustomerStatusCompleted As ChangeCustomerStatusCompletedEventHandler
        
        ''' <summary>
        ''' The args built for this event carry the response array, whose first element is the
        ''' customer detail string.
        ''' </summary>
        Public Event GetCustomerDetailsXmlStringCompleted As GetCustomerDetailsXmlStringCompletedEventHandler
        
        ''' <summary>
        ''' Its args carry the DataSet result inside the response array, in the same position the
        ''' blocking GetCustomerDetails reads it from.
        ''' </summary>
        Public Event GetCustomerDetailsCompleted As GetCustomerDetailsCompletedEventHandler
        
        ''' <summary>
        ''' This is separate from GetCustomerDetailsXmlStringCompleted. A handler on the non-V2
        ''' event never sees V2 completions.
        ''' </summary>
        Public Event GetCustomerDetailsXmlStringV2Completed As GetCustomerDetailsXmlStringV2CompletedEventHandler
        
        ''' <summary>
        ''' Raised only from OnGetCustomerDetailsV2OperationCompleted, with the V2 DataSet reply
        ''' inside the response array.
        ''' </summary>
        Public Event GetCustomerDetailsV2Completed As GetCustomerDetailsV2CompletedEventHandler
        
        ''' <summary>
        ''' If every handler is removed before an AddPaymentAsync call finishes, the callback finds
        ''' the field Nothing and the completion is dropped without a trace.
        ''' </summary>
        Public Event AddPaymentCompleted As AddPaymentCompletedEventHandler
        
        ''' <summary>
        ''' Raised once for each DeletePaymentAsync call, including failed ones, as long as a
        ''' handler is attached at that moment.
        ''' </summary>
        Public Event DeletePaymentCompleted As DeletePaymentCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the string form of the processed-payments query.
        ''' </summary>
        Public Event GetProcessedPaymentsXmlStringCompleted As GetProcessedPaymentsXmlStringCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the DataSet form of the processed-payments query.
        ''' </summary>
        Public Event GetProcessedPaymentsCompleted As GetProcessedPaymentsCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the string form of the scheduled-payments query.
        ''' </summary>
        Public Event GetScheduledPaymentsXmlStringCompleted As GetScheduledPaymentsXmlStringCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the DataSet form of the scheduled-payments query.
        ''' </summary>
        Public Event GetScheduledPaymentsCompleted As GetScheduledPaymentsCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the V2 string scheduled-payments query, separate from the non-V2
        ''' event above.
        ''' </summary>
        Public Event GetScheduledPaymentsXmlStringV2Completed As GetScheduledPaymentsXmlStringV2CompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the V2 DataSet scheduled-payments query.
        ''' </summary>
        Public Event GetScheduledPaymentsV2Completed As GetScheduledPaymentsV2CompletedEventHandler
        
        ''' <summary>
        ''' Raised after an AddBankDebitAsync call ends, whether it succeeded, failed or was
        ''' cancelled.
        ''' </summary>
        Public Event AddBankDebitCompleted As AddBankDebitCompletedEventHandler
        
        ''' <summary>
        ''' Raised after an AddCardDebitAsync call ends. Handlers must check Error before they use
        ''' any result.
        ''' </summary>
        Public Event AddCardDebitCompleted As AddCardDebitCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the payment status query.
        ''' </summary>
        Public Event GetPaymentStatusCompleted As GetPaymentStatusCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the string form of the payment detail lookup.
        ''' </summary>
        Public Event GetPaymentDetailXmlStringCompleted As GetPaymentDetailXmlStringCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the DataSet form of the payment detail lookup.
        ''' </summary>
        Public Event GetPaymentDetailCompleted As GetPaymentDetailCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the string form of the detail-plus-next-payment lookup.
        ''' </summary>
        Public Event GetPaymentDetailPlusNextPaymentInfoXmlStringCompleted As GetPaymentDetailPlusNextPaymentInfoXmlStringCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the DataSet form of the detail-plus-next-payment lookup.
        ''' </summary>
        Public Event GetPaymentDetailPlusNextPaymentInfoCompleted As GetPaymentDetailPlusNextPaymentInfoCompletedEventHandler
        
        ''' <summary>
        ''' This event is the only route by which an asynchronous real-time card payment hands back
        ''' its five output values, because the Async overloads take them ByVal.
        ''' </summary>
        Public Event ProcessRealtimeCreditCardPaymentCompleted As ProcessRealtimeCreditCardPaymentCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for GetPaymentsAsync.
        ''' </summary>
        Public Event GetPaymentsCompleted As GetPaymentsCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for GetPaymentsExAsync.
        ''' </summary>
        Public Event GetPaymentsExCompleted As GetPaymentsExCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for GetPaymentsExXmlStringAsync.
        ''' </summary>
        Public Event GetPaymentsExXmlStringCompleted As GetPaymentsExXmlStringCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for GetPaymentsXmlStringAsync.
        ''' </summary>
        Public Event GetPaymentsXmlStringCompleted As GetPaymentsXmlStringCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the V2 string payment detail lookup.
        ''' </summary>
        Public Event GetPaymentDetailXmlStringV2Completed As GetPaymentDetailXmlStringV2CompletedEventHandler
        
        ''' <summary>
        ''' Completion event for the V2 DataSet payment detail lookup.
        ''' </summary>
        Public Event GetPaymentDetailV2Completed As GetPaymentDetailV2CompletedEventHandler
        
        ''' <summary>
        ''' Completion event for ChangeScheduledAmountAsync.
        ''' </summary>
        Public Event ChangeScheduledAmountCompleted As ChangeScheduledAmountCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for ChangeScheduledAmountV2Async. A handler attached only to the non-V2
        ''' event misses these completions.
        ''' </summary>
        Public Event ChangeScheduledAmountV2Completed As ChangeScheduledAmountV2CompletedEventHandler
        
        ''' <summary>
        ''' Completion event for CreateScheduleAsync.
        ''' </summary>
        Public Event CreateScheduleCompleted As CreateScheduleCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for CreateScheduleV2Async.
        ''' </summary>
        Public Event CreateScheduleV2Completed As CreateScheduleV2CompletedEventHandler
        
        ''' <summary>
        ''' Completion event for ClearScheduleAsync.
        ''' </summary>
        Public Event ClearScheduleCompleted As ClearScheduleCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for ClearScheduleV2Async.
        ''' </summary>
        Public Event ClearScheduleV2Completed As ClearScheduleV2CompletedEventHandler
        
        ''' <summary>
        ''' Completion event for ChangeScheduledDateAsync.
        ''' </summary>
        Public Event ChangeScheduledDateCompleted As ChangeScheduledDateCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for TestFunctionAsync.
        ''' </summary>
        Public Event TestFunctionCompleted As TestFunctionCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for IsBsbValidAsync. The answer inside it is text, as with the blocking
        ''' call.
        ''' </summary>
        Public Event IsBsbValidCompleted As IsBsbValidCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for IsSytemLockedAsync calls. Code that waits on IsSystemLockedCompleted
        ''' never sees these.
        ''' </summary>
        Public Event IsSytemLockedCompleted As IsSytemLockedCompletedEventHandler
        
        ''' <summary>
        ''' Completion event for PaymentExchangeVersionAsync.
        ''' </summary>
        Public Event PaymentExchangeVersionCompleted As PaymentExchangeVersionCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for IsSystemLockedAsync calls, the correctly spelled operation.
        ''' </summary>
        Public Event IsSystemLockedCompleted As IsSystemLockedCompletedEventHandler
        
        ''' <summary>
        ''' This is document/literal wrapped. The request element is named after the operation, and
        ''' each parameter becomes a child element named after the VB parameter, so renaming a
        ''' parameter changes what the service receives. RequestNamespace and ResponseNamespace must
        ''' match the service's namespace, or the elements are not recognised.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/AddCustomer", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddCustomer(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal AddressLine1 As String, ByVal AddressLine2 As String, ByVal AddressSuburb As String, ByVal AddressState As String, ByVal AddressPostCode As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal ContractStartDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String) As String
            ' Invoke finds the operation by this method name and matches the array positionally to
            ' this method's parameters. The array must therefore list every parameter in
            ' declaration order, and the string must equal the method name. A SOAP fault from the
            ' service arrives as a thrown SoapException, not as a return value.
            Dim results() As Object = Me.Invoke("AddCustomer", New Object() {DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, AddressLine1, AddressLine2, AddressSuburb, AddressState, AddressPostCode, EmailAddress, MobilePhoneNumber, ContractStartDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username})
            ' results(0) is the operation's single return value. An absent or nil result gives
            ' Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This convenience overload passes Nothing as userState. Handlers therefore cannot tell
        ''' this call apart from another AddCustomer call by its userState, and CancelAsync cannot
        ''' single it out.
        ''' </summary>
        Public Overloads Sub AddCustomerAsync(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal AddressLine1 As String, ByVal AddressLine2 As String, ByVal AddressSuburb As String, ByVal AddressState As String, ByVal AddressPostCode As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal ContractStartDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String)
            ' The seventeen operation arguments are passed through unchanged, and Nothing is
            ' appended as an eighteenth, which selects the userState overload below.
            Me.AddCustomerAsync(DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, AddressLine1, AddressLine2, AddressSuburb, AddressState, AddressPostCode, EmailAddress, MobilePhoneNumber, ContractStartDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns as soon as InvokeAsync has started the request, and the reply arrives later
        ''' through OnAddCustomerOperationCompleted. The argument values are placed in the array
        ''' during this call, so reassigning a caller's variable afterwards does not change what is
        ''' sent.
        ''' </summary>
        Public Overloads Sub AddCustomerAsync(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal AddressLine1 As String, ByVal AddressLine2 As String, ByVal AddressSuburb As String, ByVal AddressState As String, ByVal AddressPostCode As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal ContractStartDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String, ByVal userState As Object)
            ' The callback delegate is created on the first Async call and kept in its field, so
            ' later calls reuse the same delegate.
            If (Me.AddCustomerOperationCompleted Is Nothing) Then
                ' The delegate is bound to Me, so the callback raises AddCustomerCompleted on the
                ' instance that started the call, even when several instances exist.
                Me.AddCustomerOperationCompleted = AddressOf Me.OnAddCustomerOperationCompleted
            End If
            ' userState identifies this call to the base class. If a non-null userState is still
            ' in use by a pending call, InvokeAsync throws ArgumentException. The same value is
            ' the key CancelAsync uses to find the call.
            Me.InvokeAsync("AddCustomer", New Object() {DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, AddressLine1, AddressLine2, AddressSuburb, AddressState, AddressPostCode, EmailAddress, MobilePhoneNumber, ContractStartDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username}, Me.AddCustomerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' SendOrPostCallback passes a single Object. The real args type is restored by the cast
        ''' inside.
        ''' </summary>
        Private Sub OnAddCustomerOperationCompleted(ByVal arg As Object)
            ' AddCustomerCompletedEvent is the hidden field behind the AddCustomerCompleted event.
            ' When no handler is attached, the completion is dropped and no event args object is
            ' built.
            If (Not (Me.AddCustomerCompletedEvent) Is Nothing) Then
                ' The base class always passes an InvokeCompletedEventArgs to this callback. It
                ' carries the response array, any exception, the cancelled flag and the userState
                ' given to AddCustomerAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised on the synchronization context captured when the call
                ' started, which is the UI thread in a Windows Forms app. It is also raised for
                ' failed and cancelled calls; Error and Cancelled are passed on unchanged, and no
                ' exception is thrown here.
                RaiseEvent AddCustomerCompleted(Me, New AddCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The customer is identified by EziDebitCustomerID and YourSystemReference, and
        ''' NewYourSystemReference follows as a separate field. These three adjacent strings are
        ''' easy to shift when the array or a caller's argument list is edited. Unlike AddCustomer,
        ''' there is no ContractStartDate parameter here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/EditCustomerDetails", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditCustomerDetails(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NewYourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal AddressLine1 As String, ByVal AddressLine2 As String, ByVal AddressSuburb As String, ByVal AddressState As String, ByVal AddressPostCode As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String) As String
            ' There are eighteen values. Positions 2 to 4 are EziDebitCustomerID,
            ' YourSystemReference and NewYourSystemReference. Swapping the last two would put the
            ' replacement reference in the slot that identifies the existing customer.
            Dim results() As Object = Me.Invoke("EditCustomerDetails", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, NewYourSystemReference, YourGeneralReference, LastName, FirstName, AddressLine1, AddressLine2, AddressSuburb, AddressState, AddressPostCode, EmailAddress, MobilePhoneNumber, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username})
            ' The reply is the operation's text result. Any SOAP fault has already been thrown by
            ' Invoke before this line is reached.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub EditCustomerDetailsAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NewYourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal AddressLine1 As String, ByVal AddressLine2 As String, ByVal AddressSuburb As String, ByVal AddressState As String, ByVal AddressPostCode As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String)
            ' Nothing goes in as userState after the eighteenth value, Username.
            Me.EditCustomerDetailsAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, NewYourSystemReference, YourGeneralReference, LastName, FirstName, AddressLine1, AddressLine2, AddressSuburb, AddressState, AddressPostCode, EmailAddress, MobilePhoneNumber, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the nineteenth parameter but is not in the request array. Only the base
        ''' class keeps it, to hand back at completion and to match CancelAsync.
        ''' </summary>
        Public Overloads Sub EditCustomerDetailsAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NewYourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal AddressLine1 As String, ByVal AddressLine2 As String, ByVal AddressSuburb As String, ByVal AddressState As String, ByVal AddressPostCode As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String, ByVal userState As Object)
            If (Me.EditCustomerDetailsOperationCompleted Is Nothing) Then
                ' Created only when the field is still Nothing, so repeated edits reuse one
                ' delegate.
                Me.EditCustomerDetailsOperationCompleted = AddressOf Me.OnEditCustomerDetailsOperationCompleted
            End If
            ' This array must match the one in EditCustomerDetails element for element. The two
            ' lists are written separately, so editing only one would make the blocking and async
            ' calls send different requests.
            Me.InvokeAsync("EditCustomerDetails", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, NewYourSystemReference, YourGeneralReference, LastName, FirstName, AddressLine1, AddressLine2, AddressSuburb, AddressState, AddressPostCode, EmailAddress, MobilePhoneNumber, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username}, Me.EditCustomerDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditCustomerDetailsOperationCompleted(ByVal arg As Object)
            ' The event field is read here, at completion time, so the handler list used is the
            ' one current when the reply arrives.
            If (Not (Me.EditCustomerDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender is Me, and the last argument returns the userState given to
                ' EditCustomerDetailsAsync, so a handler can match the reply to its request.
                RaiseEvent EditCustomerDetailsCompleted(Me, New EditCustomerDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' BSB, account number and Reactivate are strings sent exactly as supplied. IsBsbValid is a
        ''' separate call; nothing here runs it first.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/EditCustomerBankAccount", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditCustomerBankAccount(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal BankAccountName As String, ByVal BankAccountBSB As String, ByVal BankAccountNumber As String, ByVal Reactivate As String, ByVal Username As String) As String
            ' Eight values. BankAccountBSB is fifth and BankAccountNumber sixth; both are strings,
            ' so swapping them compiles and sends each under the other's element.
            Dim results() As Object = Me.Invoke("EditCustomerBankAccount", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, BankAccountName, BankAccountBSB, BankAccountNumber, Reactivate, Username})
            ' Text result of the bank account edit. A transport failure surfaces as a thrown
            ' exception from Invoke, not as a reply here.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub EditCustomerBankAccountAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal BankAccountName As String, ByVal BankAccountBSB As String, ByVal BankAccountNumber As String, ByVal Reactivate As String, ByVal Username As String)
            ' Adds Nothing as userState after Username, the eighth value.
            Me.EditCustomerBankAccountAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, BankAccountName, BankAccountBSB, BankAccountNumber, Reactivate, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' The ninth parameter, userState, stays client side and is not part of the request.
        ''' </summary>
        Public Overloads Sub EditCustomerBankAccountAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal BankAccountName As String, ByVal BankAccountBSB As String, ByVal BankAccountNumber As String, ByVal Reactivate As String, ByVal Username As String, ByVal userState As Object)
            If (Me.EditCustomerBankAccountOperationCompleted Is Nothing) Then
                ' The callback is bound once per instance and then reused.
                Me.EditCustomerBankAccountOperationCompleted = AddressOf Me.OnEditCustomerBankAccountOperationCompleted
            End If
            ' Same eight values in the same order as the blocking EditCustomerBankAccount.
            Me.InvokeAsync("EditCustomerBankAccount", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, BankAccountName, BankAccountBSB, BankAccountNumber, Reactivate, Username}, Me.EditCustomerBankAccountOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditCustomerBankAccountOperationCompleted(ByVal arg As Object)
            ' Completion is skipped entirely when nobody is listening, so a failure in an
            ' unobserved async bank edit goes unreported.
            If (Not (Me.EditCustomerBankAccountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are copied straight from the base class args, so
                ' a handler sees exactly what the base class recorded.
                RaiseEvent EditCustomerBankAccountCompleted(Me, New EditCustomerBankAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Expiry year comes before month, both Integer, so they always carry a number and cannot
        ''' be left out. Card number and CCV are strings placed as given.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/EditCustomerCreditCard", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditCustomerCreditCard(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NameOnCreditCard As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryYear As Integer, ByVal CreditCardExpiryMonth As Integer, ByVal CreditCardCCVNumber As String, ByVal Reactivate As String, ByVal Username As String) As String
            ' The two Integer expiry values are boxed into the array. The serializer writes them
            ' as integers, not strings, so leading zeros such as month 03 are not kept.
            Dim results() As Object = Me.Invoke("EditCustomerCreditCard", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, NameOnCreditCard, CreditCardNumber, CreditCardExpiryYear, CreditCardExpiryMonth, CreditCardCCVNumber, Reactivate, Username})
            ' Text result of the card edit, returned as the first response element.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub EditCustomerCreditCardAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NameOnCreditCard As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryYear As Integer, ByVal CreditCardExpiryMonth As Integer, ByVal CreditCardCCVNumber As String, ByVal Reactivate As String, ByVal Username As String)
            ' The two Integer expiry values are forwarded by value with the rest, and Nothing
            ' follows Username as userState.
            Me.EditCustomerCreditCardAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, NameOnCreditCard, CreditCardNumber, CreditCardExpiryYear, CreditCardExpiryMonth, CreditCardCCVNumber, Reactivate, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Year is the sixth argument and month the seventh here. A caller passing 2030 and 3 must
        ''' keep that order, because swapping them still compiles.
        ''' </summary>
        Public Overloads Sub EditCustomerCreditCardAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NameOnCreditCard As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryYear As Integer, ByVal CreditCardExpiryMonth As Integer, ByVal CreditCardCCVNumber As String, ByVal Reactivate As String, ByVal Username As String, ByVal userState As Object)
            If (Me.EditCustomerCreditCardOperationCompleted Is Nothing) Then
                ' Lazily binds the card-edit callback on first use.
                Me.EditCustomerCreditCardOperationCompleted = AddressOf Me.OnEditCustomerCreditCardOperationCompleted
            End If
            ' The expiry year and month are boxed here just as in the blocking call, so both forms
            ' send the same integers.
            Me.InvokeAsync("EditCustomerCreditCard", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, NameOnCreditCard, CreditCardNumber, CreditCardExpiryYear, CreditCardExpiryMonth, CreditCardCCVNumber, Reactivate, Username}, Me.EditCustomerCreditCardOperationCompleted, userState)
        End Sub
        
        Private Sub OnEditCustomerCreditCardOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the result of an asynchronous card edit is discarded.
            If (Not (Me.EditCustomerCreditCardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The response array is passed whole into the args, so the text result sits at
                ' index 0 of invokeArgs.Results.
                RaiseEvent EditCustomerCreditCardCompleted(Me, New EditCustomerCreditCardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' NewStatus is sent as supplied; this class does not restrict its values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/ChangeCustomerStatus", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeCustomerStatus(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NewStatus As String, ByVal Username As String) As String
            ' Five values: key, the two customer identifiers, NewStatus, then Username.
            Dim results() As Object = Me.Invoke("ChangeCustomerStatus", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, NewStatus, Username})
            ' The result is returned as text, and no interpretation of it happens in this class.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ChangeCustomerStatusAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NewStatus As String, ByVal Username As String)
            ' Appends Nothing as the sixth argument, userState.
            Me.ChangeCustomerStatusAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, NewStatus, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same five values as the blocking call. userState is kept for completion only.
        ''' </summary>
        Public Overloads Sub ChangeCustomerStatusAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NewStatus As String, ByVal Username As String, ByVal userState As Object)
            If (Me.ChangeCustomerStatusOperationCompleted Is Nothing) Then
                ' Created on the first asynchronous status change and reused after that.
                Me.ChangeCustomerStatusOperationCompleted = AddressOf Me.OnChangeCustomerStatusOperationCompleted
            End If
            ' The array order must stay DigitalKey, EziDebitCustomerID, YourSystemReference,
            ' NewStatus, Username to match the blocking form.
            Me.InvokeAsync("ChangeCustomerStatus", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, NewStatus, Username}, Me.ChangeCustomerStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeCustomerStatusOperationCompleted(ByVal arg As Object)
            ' The hidden event field is tested first, so no args object is built when nobody is
            ' listening.
            If (Not (Me.ChangeCustomerStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the context captured when ChangeCustomerStatusAsync started.
                RaiseEvent ChangeCustomerStatusCompleted(Me, New ChangeCustomerStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This variant returns the response as one string. GetCustomerDetails below returns a
        ''' DataSet instead, and both take the same three arguments in the same order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetCustomerDetailsXmlString", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomerDetailsXmlString(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As String
            ' Three values: key, then EziDebitCustomerID, then YourSystemReference. The same order
            ' is used by all four customer detail lookups.
            Dim results() As Object = Me.Invoke("GetCustomerDetailsXmlString", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference})
            ' The customer details come back as one string. Parsing it, if needed, is left to the
            ' caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetCustomerDetailsXmlStringAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Nothing becomes the fourth argument, userState.
            Me.GetCustomerDetailsXmlStringAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' The string lookup's async form keeps the same three request values. userState is added
        ''' last.
        ''' </summary>
        Public Overloads Sub GetCustomerDetailsXmlStringAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetCustomerDetailsXmlStringOperationCompleted Is Nothing) Then
                ' Binds the string-lookup callback once per instance.
                Me.GetCustomerDetailsXmlStringOperationCompleted = AddressOf Me.OnGetCustomerDetailsXmlStringOperationCompleted
            End If
            ' Uses the operation name GetCustomerDetailsXmlString, which must equal the blocking
            ' method's name for the base class to find the SOAP mapping.
            Me.InvokeAsync("GetCustomerDetailsXmlString", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference}, Me.GetCustomerDetailsXmlStringOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomerDetailsXmlStringOperationCompleted(ByVal arg As Object)
            ' Unobserved completions are dropped here.
            If (Not (Me.GetCustomerDetailsXmlStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result is inside invokeArgs.Results at index 0, the same place the
                ' blocking method reads it from.
                RaiseEvent GetCustomerDetailsXmlStringCompleted(Me, New GetCustomerDetailsXmlStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The result is cast to DataSet. A missing result yields Nothing rather than an empty
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetCustomerDetails", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomerDetails(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As System.Data.DataSet
            ' Same three values as the string lookup. Only the operation name and the return type
            ' differ.
            Dim results() As Object = Me.Invoke("GetCustomerDetails", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference})
            ' The cast expects a DataSet or Nothing. The response has already been deserialized
            ' into a DataSet by the time Invoke returns.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCustomerDetailsAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Forwards the three identifiers and appends Nothing as userState.
            Me.GetCustomerDetailsAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async DataSet lookup sends the same three values as the blocking one.
        ''' </summary>
        Public Overloads Sub GetCustomerDetailsAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetCustomerDetailsOperationCompleted Is Nothing) Then
                ' Binds the DataSet lookup callback once per instance.
                Me.GetCustomerDetailsOperationCompleted = AddressOf Me.OnGetCustomerDetailsOperationCompleted
            End If
            ' The operation name here must match GetCustomerDetails exactly, or the base class
            ' cannot find the method's SOAP settings.
            Me.InvokeAsync("GetCustomerDetails", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference}, Me.GetCustomerDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomerDetailsOperationCompleted(ByVal arg As Object)
            ' The handler field is read at completion time.
            If (Not (Me.GetCustomerDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet reaches handlers inside the response array, not as a separate
                ' argument.
                RaiseEvent GetCustomerDetailsCompleted(Me, New GetCustomerDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' V2 is a separate SOAP action with its own wrapper element. Switching from
        ''' GetCustomerDetailsXmlString to this one changes which service operation runs, not just
        ''' the client method.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetCustomerDetailsXmlStringV2", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomerDetailsXmlStringV2(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As String
            ' The three identifiers in the usual order, sent to the V2 action.
            Dim results() As Object = Me.Invoke("GetCustomerDetailsXmlStringV2", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference})
            ' The text result of the V2 lookup is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetCustomerDetailsXmlStringV2Async(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Nothing is appended as userState.
            Me.GetCustomerDetailsXmlStringV2Async(DigitalKey, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' This overload is the only one that reaches InvokeAsync. The shorter overload above
        ''' delegates to it.
        ''' </summary>
        Public Overloads Sub GetCustomerDetailsXmlStringV2Async(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetCustomerDetailsXmlStringV2OperationCompleted Is Nothing) Then
                ' Binds the V2 string callback once.
                Me.GetCustomerDetailsXmlStringV2OperationCompleted = AddressOf Me.OnGetCustomerDetailsXmlStringV2OperationCompleted
            End If
            ' The operation name carries the V2 suffix. Dropping it would send the request to the
            ' non-V2 operation.
            Me.InvokeAsync("GetCustomerDetailsXmlStringV2", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference}, Me.GetCustomerDetailsXmlStringV2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomerDetailsXmlStringV2OperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetCustomerDetailsXmlStringV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The V2 event is raised, not the non-V2 one, so the two families of handlers stay
                ' separate.
                RaiseEvent GetCustomerDetailsXmlStringV2Completed(Me, New GetCustomerDetailsXmlStringV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the DataSet form of the V2 customer lookup. It uses the same three positional
        ''' arguments as the other customer detail calls.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetCustomerDetailsV2", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomerDetailsV2(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As System.Data.DataSet
            ' The same three identifiers, sent to the V2 DataSet action.
            Dim results() As Object = Me.Invoke("GetCustomerDetailsV2", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference})
            ' The V2 reply is cast to DataSet; a missing reply gives Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCustomerDetailsV2Async(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Nothing is appended as userState.
            Me.GetCustomerDetailsV2Async(DigitalKey, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same three values as the blocking V2 DataSet lookup.
        ''' </summary>
        Public Overloads Sub GetCustomerDetailsV2Async(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetCustomerDetailsV2OperationCompleted Is Nothing) Then
                ' Binds the V2 DataSet callback once per instance.
                Me.GetCustomerDetailsV2OperationCompleted = AddressOf Me.OnGetCustomerDetailsV2OperationCompleted
            End If
            ' The name here must match GetCustomerDetailsV2, including the suffix.
            Me.InvokeAsync("GetCustomerDetailsV2", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference}, Me.GetCustomerDetailsV2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomerDetailsV2OperationCompleted(ByVal arg As Object)
            ' No args object is created when nobody is listening.
            If (Not (Me.GetCustomerDetailsV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with Me as the sender and with the caller's userState passed back.
                RaiseEvent GetCustomerDetailsV2Completed(Me, New GetCustomerDetailsV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The amount is a Long in cents: 12.50 dollars is sent as 1250, and 0.05 dollars as 5.
        ''' DebitDate is a string passed through as given; no date format is applied here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/AddPayment", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddPayment(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, ByVal PaymentReference As String, ByVal Username As String) As String
            ' The amount is the fifth value, after DebitDate. Because it is a Long, a caller
            ' holding a decimal such as 12.5 has to multiply by 100 and convert, giving 1250,
            ' before calling.
            Dim results() As Object = Me.Invoke("AddPayment", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, DebitDate, PaymentAmountInCents, PaymentReference, Username})
            ' The text result of adding the payment is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AddPaymentAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, ByVal PaymentReference As String, ByVal Username As String)
            ' Seven values forwarded, then Nothing as userState.
            Me.AddPaymentAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, DebitDate, PaymentAmountInCents, PaymentReference, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' The Long amount is the fifth parameter here too, so both overloads take the same number
        ''' of cents.
        ''' </summary>
        Public Overloads Sub AddPaymentAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, ByVal PaymentReference As String, ByVal Username As String, ByVal userState As Object)
            If (Me.AddPaymentOperationCompleted Is Nothing) Then
                ' Binds the AddPayment callback once per instance.
                Me.AddPaymentOperationCompleted = AddressOf Me.OnAddPaymentOperationCompleted
            End If
            ' Same seven values in the same order as AddPayment, so an async add and a blocking
            ' add of 1250 cents send the same request body.
            Me.InvokeAsync("AddPayment", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, DebitDate, PaymentAmountInCents, PaymentReference, Username}, Me.AddPaymentOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddPaymentOperationCompleted(ByVal arg As Object)
            ' Completion is dropped when no handler is attached.
            If (Not (Me.AddPaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is passed through, so a handler sees a failed add as Error rather than as
                ' an exception.
                RaiseEvent AddPaymentCompleted(Me, New AddPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The argument order differs from AddPayment: here PaymentReference comes before DebitDate
        ''' and the amount. A call copied from AddPayment would therefore put the date in the
        ''' reference slot without any compile error, because both are strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/DeletePayment", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeletePayment(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal PaymentReference As String, ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, ByVal Username As String) As String
            ' Seven values. PaymentReference is fourth, DebitDate fifth and the Long amount sixth,
            ' which differs from AddPayment's order of date, amount, reference.
            Dim results() As Object = Me.Invoke("DeletePayment", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, PaymentReference, DebitDate, PaymentAmountInCents, Username})
            ' The text result of the delete is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DeletePaymentAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal PaymentReference As String, ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, ByVal Username As String)
            ' Forwards the seven values in delete order and appends Nothing.
            Me.DeletePaymentAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, PaymentReference, DebitDate, PaymentAmountInCents, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' The Long amount is the sixth parameter here, one place later than in AddPaymentAsync.
        ''' </summary>
        Public Overloads Sub DeletePaymentAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal PaymentReference As String, ByVal DebitDate As String, ByVal PaymentAmountInCents As Long, ByVal Username As String, ByVal userState As Object)
            If (Me.DeletePaymentOperationCompleted Is Nothing) Then
                ' Binds the DeletePayment callback once per instance.
                Me.DeletePaymentOperationCompleted = AddressOf Me.OnDeletePaymentOperationCompleted
            End If
            ' Must list PaymentReference before DebitDate, matching the blocking DeletePayment.
            Me.InvokeAsync("DeletePayment", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, PaymentReference, DebitDate, PaymentAmountInCents, Username}, Me.DeletePaymentOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeletePaymentOperationCompleted(ByVal arg As Object)
            ' The completion is discarded when nobody is listening.
            If (Not (Me.DeletePaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The caller's userState comes back so a handler can tell which delete finished.
                RaiseEvent DeletePaymentCompleted(Me, New DeletePaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' PaymentType comes first, then DateFrom and DateTo as strings, then the customer
        ''' identifiers. All are passed through without parsing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetProcessedPaymentsXmlString", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProcessedPaymentsXmlString(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As String
            ' Six values. PaymentType is second, DateFrom third and DateTo fourth; both dates are
            ' strings, so reversing them compiles without complaint.
            Dim results() As Object = Me.Invoke("GetProcessedPaymentsXmlString", New Object() {DigitalKey, PaymentType, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference})
            ' The processed payments come back as one string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetProcessedPaymentsXmlStringAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Nothing goes in as the seventh argument, userState.
            Me.GetProcessedPaymentsXmlStringAsync(DigitalKey, PaymentType, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same six values as the blocking string query.
        ''' </summary>
        Public Overloads Sub GetProcessedPaymentsXmlStringAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetProcessedPaymentsXmlStringOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetProcessedPaymentsXmlStringOperationCompleted = AddressOf Me.OnGetProcessedPaymentsXmlStringOperationCompleted
            End If
            ' The operation name is GetProcessedPaymentsXmlString, matching the blocking method.
            Me.InvokeAsync("GetProcessedPaymentsXmlString", New Object() {DigitalKey, PaymentType, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference}, Me.GetProcessedPaymentsXmlStringOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProcessedPaymentsXmlStringOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetProcessedPaymentsXmlStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result sits at index 0 of the Results array passed in.
                RaiseEvent GetProcessedPaymentsXmlStringCompleted(Me, New GetProcessedPaymentsXmlStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same six arguments as the XmlString variant above; only the return type
        ''' differs, with the response cast to DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetProcessedPayments", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProcessedPayments(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As System.Data.DataSet
            ' The same six values as the string form, sent to the DataSet action.
            Dim results() As Object = Me.Invoke("GetProcessedPayments", New Object() {DigitalKey, PaymentType, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference})
            ' The cast returns the DataSet, or Nothing if the reply carried none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetProcessedPaymentsAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Appends Nothing as userState.
            Me.GetProcessedPaymentsAsync(DigitalKey, PaymentType, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same six request values as the blocking DataSet query.
        ''' </summary>
        Public Overloads Sub GetProcessedPaymentsAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetProcessedPaymentsOperationCompleted Is Nothing) Then
                ' Binds the callback on first use.
                Me.GetProcessedPaymentsOperationCompleted = AddressOf Me.OnGetProcessedPaymentsOperationCompleted
            End If
            ' The name must equal GetProcessedPayments for the base class to find the method.
            Me.InvokeAsync("GetProcessedPayments", New Object() {DigitalKey, PaymentType, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference}, Me.GetProcessedPaymentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProcessedPaymentsOperationCompleted(ByVal arg As Object)
            ' No args object is built when nobody is listening.
            If (Not (Me.GetProcessedPaymentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the captured context, with the DataSet inside the Results array.
                RaiseEvent GetProcessedPaymentsCompleted(Me, New GetProcessedPaymentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Scheduled payments use the order DateFrom, DateTo, then the customer identifiers; unlike
        ''' the processed-payments calls, there is no PaymentType.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetScheduledPaymentsXmlString", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetScheduledPaymentsXmlString(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As String
            ' Five values: key, DateFrom, DateTo, then the two customer identifiers.
            Dim results() As Object = Me.Invoke("GetScheduledPaymentsXmlString", New Object() {DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference})
            ' The scheduled payments come back as one string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetScheduledPaymentsXmlStringAsync(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Nothing is appended as the sixth argument.
            Me.GetScheduledPaymentsXmlStringAsync(DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same five values as the blocking string query.
        ''' </summary>
        Public Overloads Sub GetScheduledPaymentsXmlStringAsync(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetScheduledPaymentsXmlStringOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetScheduledPaymentsXmlStringOperationCompleted = AddressOf Me.OnGetScheduledPaymentsXmlStringOperationCompleted
            End If
            ' Same array as GetScheduledPaymentsXmlString, in the same order.
            Me.InvokeAsync("GetScheduledPaymentsXmlString", New Object() {DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference}, Me.GetScheduledPaymentsXmlStringOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetScheduledPaymentsXmlStringOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when there is no handler.
            If (Not (Me.GetScheduledPaymentsXmlStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Cancelled through, so a handler can ignore replies that CancelAsync
                ' stopped.
                RaiseEvent GetScheduledPaymentsXmlStringCompleted(Me, New GetScheduledPaymentsXmlStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the DataSet form of the scheduled-payments lookup. A missing result gives
        ''' Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetScheduledPayments", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetScheduledPayments(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As System.Data.DataSet
            ' Five values, as in the string form, sent to the DataSet action.
            Dim results() As Object = Me.Invoke("GetScheduledPayments", New Object() {DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference})
            ' The reply is cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetScheduledPaymentsAsync(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Appends Nothing as userState.
            Me.GetScheduledPaymentsAsync(DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same five values as the blocking DataSet query.
        ''' </summary>
        Public Overloads Sub GetScheduledPaymentsAsync(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetScheduledPaymentsOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetScheduledPaymentsOperationCompleted = AddressOf Me.OnGetScheduledPaymentsOperationCompleted
            End If
            ' The name must match GetScheduledPayments exactly.
            Me.InvokeAsync("GetScheduledPayments", New Object() {DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference}, Me.GetScheduledPaymentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetScheduledPaymentsOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetScheduledPaymentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with Me as the sender.
                RaiseEvent GetScheduledPaymentsCompleted(Me, New GetScheduledPaymentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is a distinct V2 SOAP action. Its arguments match GetScheduledPaymentsXmlString
        ''' position for position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetScheduledPaymentsXmlStringV2", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetScheduledPaymentsXmlStringV2(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As String
            ' Five values sent to the V2 string action: key, date range, then the customer
            ' identifiers.
            Dim results() As Object = Me.Invoke("GetScheduledPaymentsXmlStringV2", New Object() {DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference})
            ' The text reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetScheduledPaymentsXmlStringV2Async(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Nothing becomes userState.
            Me.GetScheduledPaymentsXmlStringV2Async(DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same five values as the blocking V2 string query.
        ''' </summary>
        Public Overloads Sub GetScheduledPaymentsXmlStringV2Async(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetScheduledPaymentsXmlStringV2OperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetScheduledPaymentsXmlStringV2OperationCompleted = AddressOf Me.OnGetScheduledPaymentsXmlStringV2OperationCompleted
            End If
            ' Keeps the V2 suffix in the operation name. Without it the call would go to the
            ' non-V2 action.
            Me.InvokeAsync("GetScheduledPaymentsXmlStringV2", New Object() {DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference}, Me.GetScheduledPaymentsXmlStringV2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetScheduledPaymentsXmlStringV2OperationCompleted(ByVal arg As Object)
            ' The completion is dropped when no one is listening.
            If (Not (Me.GetScheduledPaymentsXmlStringV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the V2 string event only.
                RaiseEvent GetScheduledPaymentsXmlStringV2Completed(Me, New GetScheduledPaymentsXmlStringV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the DataSet form of V2, with the same five positional arguments as the other
        ''' scheduled-payments calls.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetScheduledPaymentsV2", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetScheduledPaymentsV2(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As System.Data.DataSet
            ' Five values sent to the V2 DataSet action.
            Dim results() As Object = Me.Invoke("GetScheduledPaymentsV2", New Object() {DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference})
            ' Cast to DataSet; Nothing if the reply carried none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetScheduledPaymentsV2Async(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Appends Nothing as userState.
            Me.GetScheduledPaymentsV2Async(DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same five request values as the blocking V2 DataSet query.
        ''' </summary>
        Public Overloads Sub GetScheduledPaymentsV2Async(ByVal DigitalKey As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetScheduledPaymentsV2OperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetScheduledPaymentsV2OperationCompleted = AddressOf Me.OnGetScheduledPaymentsV2OperationCompleted
            End If
            ' The name must match GetScheduledPaymentsV2.
            Me.InvokeAsync("GetScheduledPaymentsV2", New Object() {DigitalKey, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference}, Me.GetScheduledPaymentsV2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetScheduledPaymentsV2OperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetScheduledPaymentsV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The V2 DataSet result is inside the Results array passed to the args.
                RaiseEvent GetScheduledPaymentsV2Completed(Me, New GetScheduledPaymentsV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The amount parameter here is named PaymentAmount, not PaymentAmountInCents. It is a Long
        ''' and sits between BankAccountNumber and DebitDate. BSB and account number are plain
        ''' strings with no format check in this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/AddBankDebit", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddBankDebit(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal PaymentReference As String, ByVal BankAccountName As String, ByVal BankAccountBSB As String, ByVal BankAccountNumber As String, ByVal PaymentAmount As Long, ByVal DebitDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String) As String
            ' Seventeen values. PaymentAmount is the twelfth, right after BankAccountNumber and
            ' before DebitDate. A Long there cannot be confused with the surrounding strings, but
            ' the three bank strings before it can be swapped among themselves without a compile
            ' error.
            Dim results() As Object = Me.Invoke("AddBankDebit", New Object() {DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, EmailAddress, MobilePhoneNumber, PaymentReference, BankAccountName, BankAccountBSB, BankAccountNumber, PaymentAmount, DebitDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username})
            ' The text result of the combined customer and bank debit request is returned
            ' unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AddBankDebitAsync(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal PaymentReference As String, ByVal BankAccountName As String, ByVal BankAccountBSB As String, ByVal BankAccountNumber As String, ByVal PaymentAmount As Long, ByVal DebitDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String)
            ' Forwards all seventeen values and appends Nothing as the eighteenth.
            Me.AddBankDebitAsync(DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, EmailAddress, MobilePhoneNumber, PaymentReference, BankAccountName, BankAccountBSB, BankAccountNumber, PaymentAmount, DebitDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' The eighteenth parameter, userState, is not sent. Only the seventeen operation values go
        ''' into the array.
        ''' </summary>
        Public Overloads Sub AddBankDebitAsync(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal PaymentReference As String, ByVal BankAccountName As String, ByVal BankAccountBSB As String, ByVal BankAccountNumber As String, ByVal PaymentAmount As Long, ByVal DebitDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String, ByVal userState As Object)
            If (Me.AddBankDebitOperationCompleted Is Nothing) Then
                ' Binds the AddBankDebit callback once per instance.
                Me.AddBankDebitOperationCompleted = AddressOf Me.OnAddBankDebitOperationCompleted
            End If
            ' Must match the blocking AddBankDebit array element for element, including
            ' PaymentAmount at index 11.
            Me.InvokeAsync("AddBankDebit", New Object() {DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, EmailAddress, MobilePhoneNumber, PaymentReference, BankAccountName, BankAccountBSB, BankAccountNumber, PaymentAmount, DebitDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username}, Me.AddBankDebitOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddBankDebitOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when no handler is attached.
            If (Not (Me.AddBankDebitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A handler receives Error unchanged, so a failed debit request is reported, not
                ' thrown.
                RaiseEvent AddBankDebitCompleted(Me, New AddBankDebitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This call has nineteen positional arguments: the customer fields, then the card block,
        ''' then PaymentAmountInCents and DebitDate, then the SMS flags and Username. Expiry is
        ''' Integer, year before month, so a month such as 3 and a year such as 2030 can be swapped
        ''' without any compile error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/AddCardDebit", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddCardDebit(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal PaymentReference As String, ByVal NameOnCreditCard As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryYear As Integer, ByVal CreditCardExpiryMonth As Integer, ByVal CreditCardCCVNumber As String, ByVal PaymentAmountInCents As Long, ByVal DebitDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String) As String
            ' Nineteen values. In the array, CreditCardExpiryYear is at index 10,
            ' CreditCardExpiryMonth at index 11 and PaymentAmountInCents at index 13, just after
            ' the CCV string. An amount of 49.95 is passed as 4995.
            Dim results() As Object = Me.Invoke("AddCardDebit", New Object() {DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, EmailAddress, MobilePhoneNumber, PaymentReference, NameOnCreditCard, CreditCardNumber, CreditCardExpiryYear, CreditCardExpiryMonth, CreditCardCCVNumber, PaymentAmountInCents, DebitDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username})
            ' The text result of the combined customer and card debit request is returned
            ' unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AddCardDebitAsync(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal PaymentReference As String, ByVal NameOnCreditCard As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryYear As Integer, ByVal CreditCardExpiryMonth As Integer, ByVal CreditCardCCVNumber As String, ByVal PaymentAmountInCents As Long, ByVal DebitDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String)
            ' Forwards the nineteen values and appends Nothing as the twentieth.
            Me.AddCardDebitAsync(DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, EmailAddress, MobilePhoneNumber, PaymentReference, NameOnCreditCard, CreditCardNumber, CreditCardExpiryYear, CreditCardExpiryMonth, CreditCardCCVNumber, PaymentAmountInCents, DebitDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Twenty parameters; the last, userState, stays on the client.
        ''' </summary>
        Public Overloads Sub AddCardDebitAsync(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal PaymentReference As String, ByVal NameOnCreditCard As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryYear As Integer, ByVal CreditCardExpiryMonth As Integer, ByVal CreditCardCCVNumber As String, ByVal PaymentAmountInCents As Long, ByVal DebitDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String, ByVal userState As Object)
            If (Me.AddCardDebitOperationCompleted Is Nothing) Then
                ' Binds the AddCardDebit callback once per instance.
                Me.AddCardDebitOperationCompleted = AddressOf Me.OnAddCardDebitOperationCompleted
            End If
            ' The same nineteen-element array as the blocking call, so year before month and cents
            ' after the CCV apply here too.
            Me.InvokeAsync("AddCardDebit", New Object() {DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, EmailAddress, MobilePhoneNumber, PaymentReference, NameOnCreditCard, CreditCardNumber, CreditCardExpiryYear, CreditCardExpiryMonth, CreditCardCCVNumber, PaymentAmountInCents, DebitDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username}, Me.AddCardDebitOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddCardDebitOperationCompleted(ByVal arg As Object)
            ' The completion is discarded when nobody is listening.
            If (Not (Me.AddCardDebitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the context captured when AddCardDebitAsync started.
                RaiseEvent AddCardDebitCompleted(Me, New AddCardDebitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The payment is identified only by PaymentReference, with no customer identifiers. The
        ''' status comes back as text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetPaymentStatus", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentStatus(ByVal DigitalKey As String, ByVal PaymentReference As String) As String
            ' Only two values: DigitalKey and PaymentReference.
            Dim results() As Object = Me.Invoke("GetPaymentStatus", New Object() {DigitalKey, PaymentReference})
            ' The status text is returned as received.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetPaymentStatusAsync(ByVal DigitalKey As String, ByVal PaymentReference As String)
            ' Appends Nothing as the third argument.
            Me.GetPaymentStatusAsync(DigitalKey, PaymentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same two values as the blocking status query.
        ''' </summary>
        Public Overloads Sub GetPaymentStatusAsync(ByVal DigitalKey As String, ByVal PaymentReference As String, ByVal userState As Object)
            If (Me.GetPaymentStatusOperationCompleted Is Nothing) Then
                ' Binds the status callback once per instance.
                Me.GetPaymentStatusOperationCompleted = AddressOf Me.OnGetPaymentStatusOperationCompleted
            End If
            ' A two-element array in the order DigitalKey, PaymentReference.
            Me.InvokeAsync("GetPaymentStatus", New Object() {DigitalKey, PaymentReference}, Me.GetPaymentStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentStatusOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetPaymentStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The status text is at index 0 of the Results array.
                RaiseEvent GetPaymentStatusCompleted(Me, New GetPaymentStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the string form of the payment detail lookup, keyed by DigitalKey and
        ''' PaymentReference only.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetPaymentDetailXmlString", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentDetailXmlString(ByVal DigitalKey As String, ByVal PaymentReference As String) As String
            ' Two values, DigitalKey then PaymentReference.
            Dim results() As Object = Me.Invoke("GetPaymentDetailXmlString", New Object() {DigitalKey, PaymentReference})
            ' The detail comes back as one string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetPaymentDetailXmlStringAsync(ByVal DigitalKey As String, ByVal PaymentReference As String)
            ' Appends Nothing as userState.
            Me.GetPaymentDetailXmlStringAsync(DigitalKey, PaymentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same two request values as the blocking string lookup.
        ''' </summary>
        Public Overloads Sub GetPaymentDetailXmlStringAsync(ByVal DigitalKey As String, ByVal PaymentReference As String, ByVal userState As Object)
            If (Me.GetPaymentDetailXmlStringOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetPaymentDetailXmlStringOperationCompleted = AddressOf Me.OnGetPaymentDetailXmlStringOperationCompleted
            End If
            ' The name must equal GetPaymentDetailXmlString. The V2 name is a different operation.
            Me.InvokeAsync("GetPaymentDetailXmlString", New Object() {DigitalKey, PaymentReference}, Me.GetPaymentDetailXmlStringOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentDetailXmlStringOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when there is no handler.
            If (Not (Me.GetPaymentDetailXmlStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the non-V2 string event.
                RaiseEvent GetPaymentDetailXmlStringCompleted(Me, New GetPaymentDetailXmlStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the DataSet form of the payment detail lookup. A missing result gives Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetPaymentDetail", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentDetail(ByVal DigitalKey As String, ByVal PaymentReference As String) As System.Data.DataSet
            ' Two values sent to the DataSet detail action.
            Dim results() As Object = Me.Invoke("GetPaymentDetail", New Object() {DigitalKey, PaymentReference})
            ' Cast to DataSet; Nothing if the reply carried none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPaymentDetailAsync(ByVal DigitalKey As String, ByVal PaymentReference As String)
            ' Appends Nothing as userState.
            Me.GetPaymentDetailAsync(DigitalKey, PaymentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same two values as the blocking DataSet detail lookup.
        ''' </summary>
        Public Overloads Sub GetPaymentDetailAsync(ByVal DigitalKey As String, ByVal PaymentReference As String, ByVal userState As Object)
            If (Me.GetPaymentDetailOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetPaymentDetailOperationCompleted = AddressOf Me.OnGetPaymentDetailOperationCompleted
            End If
            ' The name must match GetPaymentDetail exactly.
            Me.InvokeAsync("GetPaymentDetail", New Object() {DigitalKey, PaymentReference}, Me.GetPaymentDetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentDetailOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetPaymentDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet reaches handlers inside the Results array.
                RaiseEvent GetPaymentDetailCompleted(Me, New GetPaymentDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is a separate operation from GetPaymentDetailXmlString, though it takes the same
        ''' two arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetPaymentDetailPlusNextPaymentInfoXmlString", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentDetailPlusNextPaymentInfoXmlString(ByVal DigitalKey As String, ByVal PaymentReference As String) As String
            ' Two values, as in the plain detail lookup, sent to a different action.
            Dim results() As Object = Me.Invoke("GetPaymentDetailPlusNextPaymentInfoXmlString", New Object() {DigitalKey, PaymentReference})
            ' The combined detail text is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetPaymentDetailPlusNextPaymentInfoXmlStringAsync(ByVal DigitalKey As String, ByVal PaymentReference As String)
            ' Appends Nothing as userState.
            Me.GetPaymentDetailPlusNextPaymentInfoXmlStringAsync(DigitalKey, PaymentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same two request values as the blocking call.
        ''' </summary>
        Public Overloads Sub GetPaymentDetailPlusNextPaymentInfoXmlStringAsync(ByVal DigitalKey As String, ByVal PaymentReference As String, ByVal userState As Object)
            If (Me.GetPaymentDetailPlusNextPaymentInfoXmlStringOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetPaymentDetailPlusNextPaymentInfoXmlStringOperationCompleted = AddressOf Me.OnGetPaymentDetailPlusNextPaymentInfoXmlStringOperationCompleted
            End If
            ' The long operation name must match the blocking method's name character for
            ' character.
            Me.InvokeAsync("GetPaymentDetailPlusNextPaymentInfoXmlString", New Object() {DigitalKey, PaymentReference}, Me.GetPaymentDetailPlusNextPaymentInfoXmlStringOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentDetailPlusNextPaymentInfoXmlStringOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when no one is listening.
            If (Not (Me.GetPaymentDetailPlusNextPaymentInfoXmlStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with Me as the sender and the caller's userState.
                RaiseEvent GetPaymentDetailPlusNextPaymentInfoXmlStringCompleted(Me, New GetPaymentDetailPlusNextPaymentInfoXmlStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the DataSet form of the detail-plus-next-payment lookup, taking the same two
        ''' arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetPaymentDetailPlusNextPaymentInfo", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentDetailPlusNextPaymentInfo(ByVal DigitalKey As String, ByVal PaymentReference As String) As System.Data.DataSet
            ' Two values sent to the DataSet form of the combined lookup.
            Dim results() As Object = Me.Invoke("GetPaymentDetailPlusNextPaymentInfo", New Object() {DigitalKey, PaymentReference})
            ' Cast to DataSet; Nothing if absent.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPaymentDetailPlusNextPaymentInfoAsync(ByVal DigitalKey As String, ByVal PaymentReference As String)
            ' Appends Nothing as userState.
            Me.GetPaymentDetailPlusNextPaymentInfoAsync(DigitalKey, PaymentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same two values as the blocking call.
        ''' </summary>
        Public Overloads Sub GetPaymentDetailPlusNextPaymentInfoAsync(ByVal DigitalKey As String, ByVal PaymentReference As String, ByVal userState As Object)
            If (Me.GetPaymentDetailPlusNextPaymentInfoOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetPaymentDetailPlusNextPaymentInfoOperationCompleted = AddressOf Me.OnGetPaymentDetailPlusNextPaymentInfoOperationCompleted
            End If
            ' The name must equal GetPaymentDetailPlusNextPaymentInfo.
            Me.InvokeAsync("GetPaymentDetailPlusNextPaymentInfo", New Object() {DigitalKey, PaymentReference}, Me.GetPaymentDetailPlusNextPaymentInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentDetailPlusNextPaymentInfoOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetPaymentDetailPlusNextPaymentInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet result is inside the Results array given to the args.
                RaiseEvent GetPaymentDetailPlusNextPaymentInfoCompleted(Me, New GetPaymentDetailPlusNextPaymentInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other operations, this one returns nothing and hands back five values through
        ''' ByRef parameters. Here the card expiry month and year are strings in month-then-year
        ''' order, and the amount is a String. EditCustomerCreditCard and AddCardDebit instead take
        ''' Integer year-then-month and a Long amount in cents, so values cannot be passed between
        ''' these calls unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/ProcessRealtimeCreditCardPayment", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ProcessRealtimeCreditCardPayment(ByVal DigitalKey As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryMonth As String, ByVal CreditCardExpiryYear As String, ByVal CreditCardCCV As String, ByVal NameOnCreditCard As String, ByVal PaymentAmount As String, ByVal CustomerName As String, ByVal PaymentReference As String, ByRef ExchangePaymentID As String, ByRef BankReceiptID As String, ByRef PaymentResult As String, ByRef PaymentResultCode As String, ByRef PaymentResultText As String)
            ' The ByRef parameters are also sent in the request, carrying whatever the caller's
            ' variables hold on entry. They sit in the array after PaymentReference, in signature
            ' order, like the other arguments.
            Dim results() As Object = Me.Invoke("ProcessRealtimeCreditCardPayment", New Object() {DigitalKey, CreditCardNumber, CreditCardExpiryMonth, CreditCardExpiryYear, CreditCardCCV, NameOnCreditCard, PaymentAmount, CustomerName, PaymentReference, ExchangePaymentID, BankReceiptID, PaymentResult, PaymentResultCode, PaymentResultText})
            ' The response carries only the five ByRef values, so results(0) through results(4)
            ' map to them in declaration order. Reordering these assignments, or the ByRef
            ' parameters, would mix up the payment IDs and the result codes.
            ExchangePaymentID = CType(results(0),String)
            ' These assignments run only after Invoke has returned. If Invoke throws, all five
            ' caller variables keep the values they held on entry, and none is partly updated.
            BankReceiptID = CType(results(1),String)
            ' results(2) is the third output, PaymentResult. An element missing from the reply
            ' leaves Nothing in the caller's variable.
            PaymentResult = CType(results(2),String)
            ' results(3) goes to PaymentResultCode, which stays a String here. Any numeric meaning
            ' is left to the caller.
            PaymentResultCode = CType(results(3),String)
            ' results(4) is the last output value. With five outputs, indexes 0 to 4 are all used.
            PaymentResultText = CType(results(4),String)
        End Sub
        
        ''' <summary>
        ''' The Async overloads take the five output values ByVal. They are only sent as request
        ''' fields, the caller's variables are never updated, and the results come back only through
        ''' ProcessRealtimeCreditCardPaymentCompleted.
        ''' </summary>
        Public Overloads Sub ProcessRealtimeCreditCardPaymentAsync(ByVal DigitalKey As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryMonth As String, ByVal CreditCardExpiryYear As String, ByVal CreditCardCCV As String, ByVal NameOnCreditCard As String, ByVal PaymentAmount As String, ByVal CustomerName As String, ByVal PaymentReference As String, ByVal ExchangePaymentID As String, ByVal BankReceiptID As String, ByVal PaymentResult As String, ByVal PaymentResultCode As String, ByVal PaymentResultText As String)
            ' The five output names are forwarded as ordinary inputs, followed by Nothing as
            ' userState.
            Me.ProcessRealtimeCreditCardPaymentAsync(DigitalKey, CreditCardNumber, CreditCardExpiryMonth, CreditCardExpiryYear, CreditCardCCV, NameOnCreditCard, PaymentAmount, CustomerName, PaymentReference, ExchangePaymentID, BankReceiptID, PaymentResult, PaymentResultCode, PaymentResultText, Nothing)
        End Sub
        
        ''' <summary>
        ''' Fifteen parameters. The first fourteen match the blocking call's order, with the outputs
        ''' passed ByVal, and the fifteenth is userState.
        ''' </summary>
        Public Overloads Sub ProcessRealtimeCreditCardPaymentAsync(ByVal DigitalKey As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryMonth As String, ByVal CreditCardExpiryYear As String, ByVal CreditCardCCV As String, ByVal NameOnCreditCard As String, ByVal PaymentAmount As String, ByVal CustomerName As String, ByVal PaymentReference As String, ByVal ExchangePaymentID As String, ByVal BankReceiptID As String, ByVal PaymentResult As String, ByVal PaymentResultCode As String, ByVal PaymentResultText As String, ByVal userState As Object)
            If (Me.ProcessRealtimeCreditCardPaymentOperationCompleted Is Nothing) Then
                ' Binds the card payment callback once per instance.
                Me.ProcessRealtimeCreditCardPaymentOperationCompleted = AddressOf Me.OnProcessRealtimeCreditCardPaymentOperationCompleted
            End If
            ' The same fourteen-element array as the blocking call, so the five output values are
            ' sent in the request here too.
            Me.InvokeAsync("ProcessRealtimeCreditCardPayment", New Object() {DigitalKey, CreditCardNumber, CreditCardExpiryMonth, CreditCardExpiryYear, CreditCardCCV, NameOnCreditCard, PaymentAmount, CustomerName, PaymentReference, ExchangePaymentID, BankReceiptID, PaymentResult, PaymentResultCode, PaymentResultText}, Me.ProcessRealtimeCreditCardPaymentOperationCompleted, userState)
        End Sub
        
        Private Sub OnProcessRealtimeCreditCardPaymentOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the payment result, including the receipt and result
            ' code, is discarded on the client.
            If (Not (Me.ProcessRealtimeCreditCardPaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' invokeArgs.Results holds the five outputs in the order the blocking method
                ' assigns them, from ExchangePaymentID at index 0 to PaymentResultText at index 4.
                RaiseEvent ProcessRealtimeCreditCardPaymentCompleted(Me, New ProcessRealtimeCreditCardPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' PaymentType, PaymentMethod and PaymentSource are three adjacent strings. Swapping any
        ''' two still compiles but sends each value under the wrong element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetPayments", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPayments(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As System.Data.DataSet
            ' Eight values: key, the three payment filters, the date range, then the two customer
            ' identifiers.
            Dim results() As Object = Me.Invoke("GetPayments", New Object() {DigitalKey, PaymentType, PaymentMethod, PaymentSource, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference})
            ' Cast to DataSet; Nothing if the reply carried none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPaymentsAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Appends Nothing as the ninth argument.
            Me.GetPaymentsAsync(DigitalKey, PaymentType, PaymentMethod, PaymentSource, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same eight values as the blocking GetPayments.
        ''' </summary>
        Public Overloads Sub GetPaymentsAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetPaymentsOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetPaymentsOperationCompleted = AddressOf Me.OnGetPaymentsOperationCompleted
            End If
            ' The array order must match GetPayments, with the three filters before the dates.
            Me.InvokeAsync("GetPayments", New Object() {DigitalKey, PaymentType, PaymentMethod, PaymentSource, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference}, Me.GetPaymentsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentsOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when no handler is attached.
            If (Not (Me.GetPaymentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the captured context with the DataSet in the Results array.
                RaiseEvent GetPaymentsCompleted(Me, New GetPaymentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Compared with GetPayments, this adds PaymentReference after PaymentSource and DateField
        ''' after DateTo, so every later argument shifts by one or two places.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetPaymentsEx", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentsEx(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal PaymentReference As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal DateField As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As System.Data.DataSet
            ' Ten values. PaymentReference is fifth and DateField eighth, so a call written for
            ' GetPayments' eight arguments does not fit here.
            Dim results() As Object = Me.Invoke("GetPaymentsEx", New Object() {DigitalKey, PaymentType, PaymentMethod, PaymentSource, PaymentReference, DateFrom, DateTo, DateField, EziDebitCustomerID, YourSystemReference})
            ' Cast to DataSet; Nothing if absent.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPaymentsExAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal PaymentReference As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal DateField As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Appends Nothing as the eleventh argument.
            Me.GetPaymentsExAsync(DigitalKey, PaymentType, PaymentMethod, PaymentSource, PaymentReference, DateFrom, DateTo, DateField, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same ten values as the blocking GetPaymentsEx.
        ''' </summary>
        Public Overloads Sub GetPaymentsExAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal PaymentReference As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal DateField As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetPaymentsExOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetPaymentsExOperationCompleted = AddressOf Me.OnGetPaymentsExOperationCompleted
            End If
            ' Ten elements in the same order as GetPaymentsEx.
            Me.InvokeAsync("GetPaymentsEx", New Object() {DigitalKey, PaymentType, PaymentMethod, PaymentSource, PaymentReference, DateFrom, DateTo, DateField, EziDebitCustomerID, YourSystemReference}, Me.GetPaymentsExOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentsExOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetPaymentsExCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the DataSet Ex event, not the string one.
                RaiseEvent GetPaymentsExCompleted(Me, New GetPaymentsExCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same ten arguments in the same order as GetPaymentsEx; only the result
        ''' comes back as a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetPaymentsExXmlString", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentsExXmlString(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal PaymentReference As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal DateField As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As String
            ' Ten values in the Ex order, sent to the string action.
            Dim results() As Object = Me.Invoke("GetPaymentsExXmlString", New Object() {DigitalKey, PaymentType, PaymentMethod, PaymentSource, PaymentReference, DateFrom, DateTo, DateField, EziDebitCustomerID, YourSystemReference})
            ' The text reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetPaymentsExXmlStringAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal PaymentReference As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal DateField As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Appends Nothing as userState.
            Me.GetPaymentsExXmlStringAsync(DigitalKey, PaymentType, PaymentMethod, PaymentSource, PaymentReference, DateFrom, DateTo, DateField, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same ten values as the blocking string Ex query.
        ''' </summary>
        Public Overloads Sub GetPaymentsExXmlStringAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal PaymentReference As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal DateField As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetPaymentsExXmlStringOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetPaymentsExXmlStringOperationCompleted = AddressOf Me.OnGetPaymentsExXmlStringOperationCompleted
            End If
            ' The name must equal GetPaymentsExXmlString.
            Me.InvokeAsync("GetPaymentsExXmlString", New Object() {DigitalKey, PaymentType, PaymentMethod, PaymentSource, PaymentReference, DateFrom, DateTo, DateField, EziDebitCustomerID, YourSystemReference}, Me.GetPaymentsExXmlStringOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentsExXmlStringOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when no one is listening.
            If (Not (Me.GetPaymentsExXmlStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result is at index 0 of the Results array.
                RaiseEvent GetPaymentsExXmlStringCompleted(Me, New GetPaymentsExXmlStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same eight arguments as GetPayments, with the result returned as a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetPaymentsXmlString", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentsXmlString(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String) As String
            ' Eight values in the GetPayments order, sent to the string action.
            Dim results() As Object = Me.Invoke("GetPaymentsXmlString", New Object() {DigitalKey, PaymentType, PaymentMethod, PaymentSource, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference})
            ' The text reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetPaymentsXmlStringAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String)
            ' Appends Nothing as userState.
            Me.GetPaymentsXmlStringAsync(DigitalKey, PaymentType, PaymentMethod, PaymentSource, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same eight values as the blocking string query.
        ''' </summary>
        Public Overloads Sub GetPaymentsXmlStringAsync(ByVal DigitalKey As String, ByVal PaymentType As String, ByVal PaymentMethod As String, ByVal PaymentSource As String, ByVal DateFrom As String, ByVal DateTo As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetPaymentsXmlStringOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetPaymentsXmlStringOperationCompleted = AddressOf Me.OnGetPaymentsXmlStringOperationCompleted
            End If
            ' The name must match GetPaymentsXmlString.
            Me.InvokeAsync("GetPaymentsXmlString", New Object() {DigitalKey, PaymentType, PaymentMethod, PaymentSource, DateFrom, DateTo, EziDebitCustomerID, YourSystemReference}, Me.GetPaymentsXmlStringOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentsXmlStringOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetPaymentsXmlStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with Me as the sender.
                RaiseEvent GetPaymentsXmlStringCompleted(Me, New GetPaymentsXmlStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the V2 string form of payment detail, a separate SOAP action keyed by
        ''' PaymentReference.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetPaymentDetailXmlStringV2", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentDetailXmlStringV2(ByVal DigitalKey As String, ByVal PaymentReference As String) As String
            ' Two values sent to the V2 string detail action.
            Dim results() As Object = Me.Invoke("GetPaymentDetailXmlStringV2", New Object() {DigitalKey, PaymentReference})
            ' The text reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetPaymentDetailXmlStringV2Async(ByVal DigitalKey As String, ByVal PaymentReference As String)
            ' Appends Nothing as userState.
            Me.GetPaymentDetailXmlStringV2Async(DigitalKey, PaymentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same two values as the blocking V2 string lookup.
        ''' </summary>
        Public Overloads Sub GetPaymentDetailXmlStringV2Async(ByVal DigitalKey As String, ByVal PaymentReference As String, ByVal userState As Object)
            If (Me.GetPaymentDetailXmlStringV2OperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetPaymentDetailXmlStringV2OperationCompleted = AddressOf Me.OnGetPaymentDetailXmlStringV2OperationCompleted
            End If
            ' Keeps the V2 suffix; without it the request goes to GetPaymentDetailXmlString.
            Me.InvokeAsync("GetPaymentDetailXmlStringV2", New Object() {DigitalKey, PaymentReference}, Me.GetPaymentDetailXmlStringV2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentDetailXmlStringV2OperationCompleted(ByVal arg As Object)
            ' The completion is dropped when there is no handler.
            If (Not (Me.GetPaymentDetailXmlStringV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the V2 string event only.
                RaiseEvent GetPaymentDetailXmlStringV2Completed(Me, New GetPaymentDetailXmlStringV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the V2 DataSet form of payment detail. A missing result gives Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/GetPaymentDetailV2", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPaymentDetailV2(ByVal DigitalKey As String, ByVal PaymentReference As String) As System.Data.DataSet
            ' Two values sent to the V2 DataSet detail action.
            Dim results() As Object = Me.Invoke("GetPaymentDetailV2", New Object() {DigitalKey, PaymentReference})
            ' Cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetPaymentDetailV2Async(ByVal DigitalKey As String, ByVal PaymentReference As String)
            ' Appends Nothing as userState.
            Me.GetPaymentDetailV2Async(DigitalKey, PaymentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same two values as the blocking V2 DataSet lookup.
        ''' </summary>
        Public Overloads Sub GetPaymentDetailV2Async(ByVal DigitalKey As String, ByVal PaymentReference As String, ByVal userState As Object)
            If (Me.GetPaymentDetailV2OperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.GetPaymentDetailV2OperationCompleted = AddressOf Me.OnGetPaymentDetailV2OperationCompleted
            End If
            ' The name must equal GetPaymentDetailV2.
            Me.InvokeAsync("GetPaymentDetailV2", New Object() {DigitalKey, PaymentReference}, Me.GetPaymentDetailV2OperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPaymentDetailV2OperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.GetPaymentDetailV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet result reaches handlers inside the Results array.
                RaiseEvent GetPaymentDetailV2Completed(Me, New GetPaymentDetailV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ChangeFromPaymentNumber is an Integer and NewPaymentAmountInCents is a Long, so both
        ''' always carry a number. ChangeFromDate and ApplyToAllFuturePayments are strings passed as
        ''' given.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/ChangeScheduledAmount", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeScheduledAmount(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromPaymentNumber As Integer, ByVal ChangeFromDate As String, ByVal NewPaymentAmountInCents As Long, ByVal ApplyToAllFuturePayments As String, ByVal Username As String) As String
            ' Eight values. The Integer ChangeFromPaymentNumber is fourth and the Long
            ' NewPaymentAmountInCents sixth, with the string ChangeFromDate between them. A new
            ' amount of 30.00 goes in as 3000, and no range check happens here, so 0 is sent as 0.
            Dim results() As Object = Me.Invoke("ChangeScheduledAmount", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromPaymentNumber, ChangeFromDate, NewPaymentAmountInCents, ApplyToAllFuturePayments, Username})
            ' The text result of the amount change is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ChangeScheduledAmountAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromPaymentNumber As Integer, ByVal ChangeFromDate As String, ByVal NewPaymentAmountInCents As Long, ByVal ApplyToAllFuturePayments As String, ByVal Username As String)
            ' Forwards eight values and appends Nothing.
            Me.ChangeScheduledAmountAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromPaymentNumber, ChangeFromDate, NewPaymentAmountInCents, ApplyToAllFuturePayments, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' The ninth parameter, userState, is not sent.
        ''' </summary>
        Public Overloads Sub ChangeScheduledAmountAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromPaymentNumber As Integer, ByVal ChangeFromDate As String, ByVal NewPaymentAmountInCents As Long, ByVal ApplyToAllFuturePayments As String, ByVal Username As String, ByVal userState As Object)
            If (Me.ChangeScheduledAmountOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.ChangeScheduledAmountOperationCompleted = AddressOf Me.OnChangeScheduledAmountOperationCompleted
            End If
            ' Same eight-element array as the blocking ChangeScheduledAmount.
            Me.InvokeAsync("ChangeScheduledAmount", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromPaymentNumber, ChangeFromDate, NewPaymentAmountInCents, ApplyToAllFuturePayments, Username}, Me.ChangeScheduledAmountOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeScheduledAmountOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when no handler is attached.
            If (Not (Me.ChangeScheduledAmountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed through unchanged.
                RaiseEvent ChangeScheduledAmountCompleted(Me, New ChangeScheduledAmountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This matches ChangeScheduledAmount except for KeepManualPayments, which is inserted
        ''' before Username. Every argument after it in the array shifts by one.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/ChangeScheduledAmountV2", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeScheduledAmountV2(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromPaymentNumber As Integer, ByVal ChangeFromDate As String, ByVal NewPaymentAmountInCents As Long, ByVal ApplyToAllFuturePayments As String, ByVal KeepManualPayments As String, ByVal Username As String) As String
            ' Nine values. KeepManualPayments is eighth and Username ninth, so a call copied from
            ' ChangeScheduledAmount would be one argument short and fail to compile.
            Dim results() As Object = Me.Invoke("ChangeScheduledAmountV2", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromPaymentNumber, ChangeFromDate, NewPaymentAmountInCents, ApplyToAllFuturePayments, KeepManualPayments, Username})
            ' The text reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ChangeScheduledAmountV2Async(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromPaymentNumber As Integer, ByVal ChangeFromDate As String, ByVal NewPaymentAmountInCents As Long, ByVal ApplyToAllFuturePayments As String, ByVal KeepManualPayments As String, ByVal Username As String)
            ' Forwards nine values and appends Nothing.
            Me.ChangeScheduledAmountV2Async(DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromPaymentNumber, ChangeFromDate, NewPaymentAmountInCents, ApplyToAllFuturePayments, KeepManualPayments, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' The tenth parameter is userState, held only on the client.
        ''' </summary>
        Public Overloads Sub ChangeScheduledAmountV2Async(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromPaymentNumber As Integer, ByVal ChangeFromDate As String, ByVal NewPaymentAmountInCents As Long, ByVal ApplyToAllFuturePayments As String, ByVal KeepManualPayments As String, ByVal Username As String, ByVal userState As Object)
            If (Me.ChangeScheduledAmountV2OperationCompleted Is Nothing) Then
                ' Binds the V2 callback once per instance.
                Me.ChangeScheduledAmountV2OperationCompleted = AddressOf Me.OnChangeScheduledAmountV2OperationCompleted
            End If
            ' Same nine-element array as ChangeScheduledAmountV2.
            Me.InvokeAsync("ChangeScheduledAmountV2", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromPaymentNumber, ChangeFromDate, NewPaymentAmountInCents, ApplyToAllFuturePayments, KeepManualPayments, Username}, Me.ChangeScheduledAmountV2OperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeScheduledAmountV2OperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.ChangeScheduledAmountV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the V2 event, keeping the two families of handlers separate.
                RaiseEvent ChangeScheduledAmountV2Completed(Me, New ChangeScheduledAmountV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' DayOfMonth and LimitToNumberOfPayments are Integer and LimitToTotalAmountInCents is a
        ''' Long. These value types cannot be omitted and are always sent as numbers. Amounts are in
        ''' cents: 25.00 dollars is 2500.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/CreateSchedule", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateSchedule(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ScheduleStartDate As String, ByVal SchedulePeriodType As String, ByVal DayOfWeek As String, ByVal DayOfMonth As Integer, ByVal FirstWeekOfMonth As String, ByVal SecondWeekOfMonth As String, ByVal ThirdWeekOfMonth As String, ByVal FourthWeekOfMonth As String, ByVal PaymentAmountInCents As Long, ByVal LimitToNumberOfPayments As Integer, ByVal LimitToTotalAmountInCents As Long, ByVal Username As String) As String
            ' The four week-of-month strings sit between DayOfMonth and PaymentAmountInCents in
            ' fixed order, first to fourth.
            Dim results() As Object = Me.Invoke("CreateSchedule", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ScheduleStartDate, SchedulePeriodType, DayOfWeek, DayOfMonth, FirstWeekOfMonth, SecondWeekOfMonth, ThirdWeekOfMonth, FourthWeekOfMonth, PaymentAmountInCents, LimitToNumberOfPayments, LimitToTotalAmountInCents, Username})
            ' The text result of creating the schedule is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateScheduleAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ScheduleStartDate As String, ByVal SchedulePeriodType As String, ByVal DayOfWeek As String, ByVal DayOfMonth As Integer, ByVal FirstWeekOfMonth As String, ByVal SecondWeekOfMonth As String, ByVal ThirdWeekOfMonth As String, ByVal FourthWeekOfMonth As String, ByVal PaymentAmountInCents As Long, ByVal LimitToNumberOfPayments As Integer, ByVal LimitToTotalAmountInCents As Long, ByVal Username As String)
            ' Forwards fifteen values and appends Nothing as userState.
            Me.CreateScheduleAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, ScheduleStartDate, SchedulePeriodType, DayOfWeek, DayOfMonth, FirstWeekOfMonth, SecondWeekOfMonth, ThirdWeekOfMonth, FourthWeekOfMonth, PaymentAmountInCents, LimitToNumberOfPayments, LimitToTotalAmountInCents, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sixteen parameters. The Integer DayOfMonth is the seventh and is sent as given, so 0 or
        ''' 31 both reach the service unchecked.
        ''' </summary>
        Public Overloads Sub CreateScheduleAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ScheduleStartDate As String, ByVal SchedulePeriodType As String, ByVal DayOfWeek As String, ByVal DayOfMonth As Integer, ByVal FirstWeekOfMonth As String, ByVal SecondWeekOfMonth As String, ByVal ThirdWeekOfMonth As String, ByVal FourthWeekOfMonth As String, ByVal PaymentAmountInCents As Long, ByVal LimitToNumberOfPayments As Integer, ByVal LimitToTotalAmountInCents As Long, ByVal Username As String, ByVal userState As Object)
            If (Me.CreateScheduleOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.CreateScheduleOperationCompleted = AddressOf Me.OnCreateScheduleOperationCompleted
            End If
            ' Same fifteen-element array as CreateSchedule. For twelve payments of 2500 cents,
            ' LimitToNumberOfPayments is 12 and a matching LimitToTotalAmountInCents is 30000.
            Me.InvokeAsync("CreateSchedule", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ScheduleStartDate, SchedulePeriodType, DayOfWeek, DayOfMonth, FirstWeekOfMonth, SecondWeekOfMonth, ThirdWeekOfMonth, FourthWeekOfMonth, PaymentAmountInCents, LimitToNumberOfPayments, LimitToTotalAmountInCents, Username}, Me.CreateScheduleOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateScheduleOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when no handler is attached.
            If (Not (Me.CreateScheduleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the captured context with Me as the sender.
                RaiseEvent CreateScheduleCompleted(Me, New CreateScheduleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This matches CreateSchedule except that KeepManualPayments comes just before Username.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/CreateScheduleV2", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateScheduleV2(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ScheduleStartDate As String, ByVal SchedulePeriodType As String, ByVal DayOfWeek As String, ByVal DayOfMonth As Integer, ByVal FirstWeekOfMonth As String, ByVal SecondWeekOfMonth As String, ByVal ThirdWeekOfMonth As String, ByVal FourthWeekOfMonth As String, ByVal PaymentAmountInCents As Long, ByVal LimitToNumberOfPayments As Integer, ByVal LimitToTotalAmountInCents As Long, ByVal KeepManualPayments As String, ByVal Username As String) As String
            ' Sixteen values. KeepManualPayments is at index 14, just before Username, and
            ' everything before it matches CreateSchedule.
            Dim results() As Object = Me.Invoke("CreateScheduleV2", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ScheduleStartDate, SchedulePeriodType, DayOfWeek, DayOfMonth, FirstWeekOfMonth, SecondWeekOfMonth, ThirdWeekOfMonth, FourthWeekOfMonth, PaymentAmountInCents, LimitToNumberOfPayments, LimitToTotalAmountInCents, KeepManualPayments, Username})
            ' The text reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateScheduleV2Async(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ScheduleStartDate As String, ByVal SchedulePeriodType As String, ByVal DayOfWeek As String, ByVal DayOfMonth As Integer, ByVal FirstWeekOfMonth As String, ByVal SecondWeekOfMonth As String, ByVal ThirdWeekOfMonth As String, ByVal FourthWeekOfMonth As String, ByVal PaymentAmountInCents As Long, ByVal LimitToNumberOfPayments As Integer, ByVal LimitToTotalAmountInCents As Long, ByVal KeepManualPayments As String, ByVal Username As String)
            ' Forwards sixteen values and appends Nothing.
            Me.CreateScheduleV2Async(DigitalKey, EziDebitCustomerID, YourSystemReference, ScheduleStartDate, SchedulePeriodType, DayOfWeek, DayOfMonth, FirstWeekOfMonth, SecondWeekOfMonth, ThirdWeekOfMonth, FourthWeekOfMonth, PaymentAmountInCents, LimitToNumberOfPayments, LimitToTotalAmountInCents, KeepManualPayments, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Seventeen parameters, the last being userState.
        ''' </summary>
        Public Overloads Sub CreateScheduleV2Async(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ScheduleStartDate As String, ByVal SchedulePeriodType As String, ByVal DayOfWeek As String, ByVal DayOfMonth As Integer, ByVal FirstWeekOfMonth As String, ByVal SecondWeekOfMonth As String, ByVal ThirdWeekOfMonth As String, ByVal FourthWeekOfMonth As String, ByVal PaymentAmountInCents As Long, ByVal LimitToNumberOfPayments As Integer, ByVal LimitToTotalAmountInCents As Long, ByVal KeepManualPayments As String, ByVal Username As String, ByVal userState As Object)
            If (Me.CreateScheduleV2OperationCompleted Is Nothing) Then
                ' Binds the V2 callback once per instance.
                Me.CreateScheduleV2OperationCompleted = AddressOf Me.OnCreateScheduleV2OperationCompleted
            End If
            ' Same sixteen-element array as CreateScheduleV2.
            Me.InvokeAsync("CreateScheduleV2", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ScheduleStartDate, SchedulePeriodType, DayOfWeek, DayOfMonth, FirstWeekOfMonth, SecondWeekOfMonth, ThirdWeekOfMonth, FourthWeekOfMonth, PaymentAmountInCents, LimitToNumberOfPayments, LimitToTotalAmountInCents, KeepManualPayments, Username}, Me.CreateScheduleV2OperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateScheduleV2OperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.CreateScheduleV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the V2 schedule event.
                RaiseEvent CreateScheduleV2Completed(Me, New CreateScheduleV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This clears the schedule for the customer named by the two identifiers.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/ClearSchedule", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ClearSchedule(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal Username As String) As String
            ' Four values: key, both customer identifiers and Username.
            Dim results() As Object = Me.Invoke("ClearSchedule", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, Username})
            ' The text reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ClearScheduleAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal Username As String)
            ' Appends Nothing as userState.
            Me.ClearScheduleAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same four values as the blocking ClearSchedule.
        ''' </summary>
        Public Overloads Sub ClearScheduleAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal Username As String, ByVal userState As Object)
            If (Me.ClearScheduleOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.ClearScheduleOperationCompleted = AddressOf Me.OnClearScheduleOperationCompleted
            End If
            ' A four-element array in the same order as the blocking call.
            Me.InvokeAsync("ClearSchedule", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, Username}, Me.ClearScheduleOperationCompleted, userState)
        End Sub
        
        Private Sub OnClearScheduleOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when no handler is attached.
            If (Not (Me.ClearScheduleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with the caller's userState passed back.
                RaiseEvent ClearScheduleCompleted(Me, New ClearScheduleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This adds KeepManualPayments before Username; otherwise it matches ClearSchedule.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/ClearScheduleV2", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ClearScheduleV2(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal KeepManualPayments As String, ByVal Username As String) As String
            ' Five values, with KeepManualPayments fourth.
            Dim results() As Object = Me.Invoke("ClearScheduleV2", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, KeepManualPayments, Username})
            ' The text reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ClearScheduleV2Async(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal KeepManualPayments As String, ByVal Username As String)
            ' Appends Nothing as userState.
            Me.ClearScheduleV2Async(DigitalKey, EziDebitCustomerID, YourSystemReference, KeepManualPayments, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same five values as the blocking ClearScheduleV2.
        ''' </summary>
        Public Overloads Sub ClearScheduleV2Async(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal KeepManualPayments As String, ByVal Username As String, ByVal userState As Object)
            If (Me.ClearScheduleV2OperationCompleted Is Nothing) Then
                ' Binds the V2 callback once per instance.
                Me.ClearScheduleV2OperationCompleted = AddressOf Me.OnClearScheduleV2OperationCompleted
            End If
            ' The name keeps the V2 suffix; without it the request goes to ClearSchedule.
            Me.InvokeAsync("ClearScheduleV2", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, KeepManualPayments, Username}, Me.ClearScheduleV2OperationCompleted, userState)
        End Sub
        
        Private Sub OnClearScheduleV2OperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.ClearScheduleV2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the V2 clear event.
                RaiseEvent ClearScheduleV2Completed(Me, New ClearScheduleV2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ChangeFromDate and PaymentReference are both sent, followed by ChangeToDate and
        ''' KeepManualPayments. The from and to dates are adjacent only through PaymentReference, so
        ''' their order matters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/ChangeScheduledDate", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeScheduledDate(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromDate As String, ByVal PaymentReference As String, ByVal ChangeToDate As String, ByVal KeepManualPayments As String, ByVal Username As String) As String
            ' Eight values. ChangeFromDate is fourth, PaymentReference fifth and ChangeToDate
            ' sixth, all strings, so a misordered call still compiles.
            Dim results() As Object = Me.Invoke("ChangeScheduledDate", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromDate, PaymentReference, ChangeToDate, KeepManualPayments, Username})
            ' The text reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ChangeScheduledDateAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromDate As String, ByVal PaymentReference As String, ByVal ChangeToDate As String, ByVal KeepManualPayments As String, ByVal Username As String)
            ' Appends Nothing as userState.
            Me.ChangeScheduledDateAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromDate, PaymentReference, ChangeToDate, KeepManualPayments, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same eight values as the blocking ChangeScheduledDate.
        ''' </summary>
        Public Overloads Sub ChangeScheduledDateAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal ChangeFromDate As String, ByVal PaymentReference As String, ByVal ChangeToDate As String, ByVal KeepManualPayments As String, ByVal Username As String, ByVal userState As Object)
            If (Me.ChangeScheduledDateOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.ChangeScheduledDateOperationCompleted = AddressOf Me.OnChangeScheduledDateOperationCompleted
            End If
            ' An eight-element array in the same order as the blocking call.
            Me.InvokeAsync("ChangeScheduledDate", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, ChangeFromDate, PaymentReference, ChangeToDate, KeepManualPayments, Username}, Me.ChangeScheduledDateOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeScheduledDateOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when no handler is attached.
            If (Not (Me.ChangeScheduledDateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the captured context with Me as the sender.
                RaiseEvent ChangeScheduledDateCompleted(Me, New ChangeScheduledDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Apart from PaymentExchangeVersion, this is the only operation called without DigitalKey.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/TestFunction", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestFunction(ByVal ParameterToTest As String) As String
            ' A single value, ParameterToTest, is sent.
            Dim results() As Object = Me.Invoke("TestFunction", New Object() {ParameterToTest})
            ' The text reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TestFunctionAsync(ByVal ParameterToTest As String)
            ' Appends Nothing as userState.
            Me.TestFunctionAsync(ParameterToTest, Nothing)
        End Sub
        
        ''' <summary>
        ''' The one request value plus userState.
        ''' </summary>
        Public Overloads Sub TestFunctionAsync(ByVal ParameterToTest As String, ByVal userState As Object)
            If (Me.TestFunctionOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.TestFunctionOperationCompleted = AddressOf Me.OnTestFunctionOperationCompleted
            End If
            ' A one-element array, the same as in the blocking TestFunction.
            Me.InvokeAsync("TestFunction", New Object() {ParameterToTest}, Me.TestFunctionOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestFunctionOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.TestFunctionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The text result is at index 0 of the Results array.
                RaiseEvent TestFunctionCompleted(Me, New TestFunctionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The answer is a String, not a Boolean, so callers compare the text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/IsBsbValid", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsBsbValid(ByVal DigitalKey As String, ByVal BankAccountBSB As String) As String
            ' Two values: DigitalKey and the BSB string, sent as typed.
            Dim results() As Object = Me.Invoke("IsBsbValid", New Object() {DigitalKey, BankAccountBSB})
            ' The answer is returned as text, with no conversion to Boolean.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub IsBsbValidAsync(ByVal DigitalKey As String, ByVal BankAccountBSB As String)
            ' Appends Nothing as userState.
            Me.IsBsbValidAsync(DigitalKey, BankAccountBSB, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same two values as the blocking IsBsbValid.
        ''' </summary>
        Public Overloads Sub IsBsbValidAsync(ByVal DigitalKey As String, ByVal BankAccountBSB As String, ByVal userState As Object)
            If (Me.IsBsbValidOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.IsBsbValidOperationCompleted = AddressOf Me.OnIsBsbValidOperationCompleted
            End If
            ' A two-element array, key first and BSB second.
            Me.InvokeAsync("IsBsbValid", New Object() {DigitalKey, BankAccountBSB}, Me.IsBsbValidOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsBsbValidOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when no handler is attached.
            If (Not (Me.IsBsbValidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with the caller's userState passed back.
                RaiseEvent IsBsbValidCompleted(Me, New IsBsbValidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The name is part of the SOAP action and the wrapper element. It must stay spelled
        ''' exactly as it is, and it is a different operation from IsSystemLocked below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/IsSytemLocked", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsSytemLocked(ByVal DigitalKey As String) As String
            ' Sends only DigitalKey, under the operation name spelled IsSytemLocked.
            Dim results() As Object = Me.Invoke("IsSytemLocked", New Object() {DigitalKey})
            ' The text reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub IsSytemLockedAsync(ByVal DigitalKey As String)
            ' Appends Nothing as userState.
            Me.IsSytemLockedAsync(DigitalKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' The one request value plus userState.
        ''' </summary>
        Public Overloads Sub IsSytemLockedAsync(ByVal DigitalKey As String, ByVal userState As Object)
            If (Me.IsSytemLockedOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.IsSytemLockedOperationCompleted = AddressOf Me.OnIsSytemLockedOperationCompleted
            End If
            ' The string must keep the IsSytemLocked spelling to reach this operation and not
            ' IsSystemLocked.
            Me.InvokeAsync("IsSytemLocked", New Object() {DigitalKey}, Me.IsSytemLockedOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsSytemLockedOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.IsSytemLockedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises IsSytemLockedCompleted, not IsSystemLockedCompleted.
                RaiseEvent IsSytemLockedCompleted(Me, New IsSytemLockedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes no arguments at all, not even DigitalKey.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/PaymentExchangeVersion", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PaymentExchangeVersion() As String
            ' New Object(-1) {} is an empty array: upper bound -1, zero elements. The operation
            ' takes no parameters, but Invoke still receives an array.
            Dim results() As Object = Me.Invoke("PaymentExchangeVersion", New Object(-1) {})
            ' With no arguments sent, results(0) is the only element read, and the version text is
            ' returned as received.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub PaymentExchangeVersionAsync()
            ' The only argument forwarded is Nothing, as userState.
            Me.PaymentExchangeVersionAsync(Nothing)
        End Sub
        
        Public Overloads Sub PaymentExchangeVersionAsync(ByVal userState As Object)
            If (Me.PaymentExchangeVersionOperationCompleted Is Nothing) Then
                Me.PaymentExchangeVersionOperationCompleted = AddressOf Me.OnPaymentExchangeVersionOperationCompleted
            End If
            ' This uses the same empty argument array as the blocking call; only userState tells
            ' one pending version request from another.
            Me.InvokeAsync("PaymentExchangeVersion", New Object(-1) {}, Me.PaymentExchangeVersionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback has the same shape as every other one in the class, even though the request
        ''' carried no values.
        ''' </summary>
        Private Sub OnPaymentExchangeVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.PaymentExchangeVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The version text is at index 0 of the Results array.
                RaiseEvent PaymentExchangeVersionCompleted(Me, New PaymentExchangeVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is a separate operation from IsSytemLocked above, with its own action and element.
        ''' Both take only DigitalKey and return a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/IsSystemLocked", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsSystemLocked(ByVal DigitalKey As String) As String
            ' Sends only DigitalKey, under the correctly spelled operation name.
            Dim results() As Object = Me.Invoke("IsSystemLocked", New Object() {DigitalKey})
            ' The text reply is returned unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub IsSystemLockedAsync(ByVal DigitalKey As String)
            ' Appends Nothing as userState.
            Me.IsSystemLockedAsync(DigitalKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' The one request value plus userState.
        ''' </summary>
        Public Overloads Sub IsSystemLockedAsync(ByVal DigitalKey As String, ByVal userState As Object)
            If (Me.IsSystemLockedOperationCompleted Is Nothing) Then
                ' Binds the callback once per instance.
                Me.IsSystemLockedOperationCompleted = AddressOf Me.OnIsSystemLockedOperationCompleted
            End If
            ' A one-element array sent to IsSystemLocked.
            Me.InvokeAsync("IsSystemLocked", New Object() {DigitalKey}, Me.IsSystemLockedOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsSystemLockedOperationCompleted(ByVal arg As Object)
            ' Skipped when no handler is attached.
            If (Not (Me.IsSystemLockedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises IsSystemLockedCompleted only.
                RaiseEvent IsSystemLockedCompleted(Me, New IsSystemLockedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This shadows the base method only to expose it here and forwards unchanged. The pending
        ''' call is found by the userState that was passed to its Async method.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancellation matches on the same userState object that was passed to the Async
            ' method. A caller that did not keep that object cannot target the call.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Used by the constructor and the Url setter. Both rely on its answer to decide whether
        ''' default credentials go on or off.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL is treated as not local instead of being passed to the System.Uri
            ' constructor, which throws on null.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Returns False without building a Uri, so the port and host tests below never see
                ' Nothing.
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed address. Because of
            ' this, a bad endpoint surfaces from the constructor or from the Url setter, not from
            ' the first call.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is either the explicit port or the scheme's default. A URL that names no port
            ' is therefore judged by 80 or 443 and never counts as local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
