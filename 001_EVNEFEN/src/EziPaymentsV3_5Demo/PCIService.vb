' Wraps a remote SOAP payment service so the rest of the program can call its operations as
' ordinary methods, either blocking or with a completion event. Each operation is built the same
' way: a synchronous function packs its arguments into an object array and calls the inherited
' Invoke, while a pair of async overloads calls InvokeAsync with a lazily created callback that
' turns the base class's completion data into a typed event. The only shared state is the endpoint
' Url and a flag recording whether the caller chose UseDefaultCredentials, which the Url setter
' consults so that leaving a localhost endpoint also drops default credentials. Argument arrays
' must list values in exactly the order of each method's parameters, because the base class maps
' them to the message by position.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace EziPaymentsV3_5Demo
    
    ''' <summary>
    ''' Binds the class to a named SOAP binding; DebuggerStepThrough makes the debugger step over
    ''' these members, and the designer category keeps the class opening in code view rather than a
    ''' visual designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_IPCIService", [Namespace]:="http://tempuri.org/")>  _
    Public Class PCIService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One SendOrPostCallback per operation, each created on the first async call to that
        ''' operation and reused by every later call; they stay Nothing until then.
        ''' </summary>
        Private EditCustomerBankAccountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EditCustomerCreditCardOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddCardDebitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddBankDebitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProcessRealtimeCreditCardPaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCustomerAccountDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProcessRealtimeTokenPaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestFunctionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials was chosen deliberately, so that the Url setter
        ''' changes credentials only when the class itself switched them on for a localhost
        ''' endpoint.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from application settings and, for a localhost endpoint on port 1024
        ''' or higher, turns on default credentials while marking them as not explicitly chosen.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter; at this point the base Url is not a localhost
            ' address, so the setter's credential reset cannot fire here.
            Me.Url = My.MySettings.Default.KM5_EziPayPaymentsV3_5_PCIService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property also sets the explicit flag to True as a
                ' side effect, which the next line undoes.
                Me.UseDefaultCredentials = true
                ' Must come after the assignment above; swapping the two lines would leave the
                ' flag True and stop the Url setter from ever dropping these credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any non-localhost endpoint the flag is set True, so later Url changes never
                ' touch the credentials setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the given address as is and never turns default credentials on; the explicit flag
        ''' keeps its default of False.
        ''' </summary>
        Public Sub New(ByVal serviceUrl As String)
            MyBase.New
            Me.Url = serviceUrl
        End Sub
        
        ''' <summary>
        ''' Shadows rather than overrides the base Url, so this credential logic runs only when the
        ''' property is reached through a PCIService reference, not through a base-class reference.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so that the explicit flag stays False;
                    ' going through Me.UseDefaultCredentials would mark the change as the caller's
                    ' choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned only after the check, because the condition reads MyBase.Url as the old
                ' address.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so any caller assignment, True or False, marks credentials as
        ''' explicitly chosen and protects that choice from the Url setter.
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
        ''' Each event is raised from its operation's private completion handler once an async call
        ''' finishes, fails or is cancelled; the handler and argument types are declared outside
        ''' this class.
        ''' </summary>
        Public Event EditCustomerBankAccountCompleted As EditCustomerBankAccountCompletedEventHandler
        
        Public Event EditCustomerCreditCardCompleted As EditCustomerCreditCardCompletedEventHandler
        
        Public Event AddCardDebitCompleted As AddCardDebitCompletedEventHandler
        
        Public Event AddBankDebitCompleted As AddBankDebitCompletedEventHandler
        
        Public Event ProcessRealtimeCreditCardPaymentCompleted As ProcessRealtimeCreditCardPaymentCompletedEventHandler
        
        Public Event GetCustomerAccountDetailsCompleted As GetCustomerAccountDetailsCompletedEventHandler
        
        Public Event ProcessRealtimeTokenPaymentCompleted As ProcessRealtimeTokenPaymentCompletedEventHandler
        
        Public Event TestFunctionCompleted As TestFunctionCompletedEventHandler
        
        ''' <summary>
        ''' Document-literal, wrapped style: each parameter becomes a child element of a wrapper
        ''' element named after the operation, and the element names come from the parameter names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/IPCIService/EditCustomerBankAccount", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditCustomerBankAccount(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EziDebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal BankAccountName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal BankAccountBSB As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal BankAccountNumber As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Reactivate As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' The array order must match the parameter list exactly; Invoke serializes the
            ' request, waits for the reply and throws a SoapException if the service returns a
            ' fault, and results(0) holds the deserialized return value.
            Dim results() As Object = Me.Invoke("EditCustomerBankAccount", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, BankAccountName, BankAccountBSB, BankAccountNumber, Reactivate, Username})
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' Convenience overload that forwards Nothing as userState, so calls made through it cannot
        ''' be told apart by userState in the completion event or cancelled one by one.
        ''' </summary>
        Public Overloads Sub EditCustomerBankAccountAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal BankAccountName As String, ByVal BankAccountBSB As String, ByVal BankAccountNumber As String, ByVal Reactivate As String, ByVal Username As String)
            Me.EditCustomerBankAccountAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, BankAccountName, BankAccountBSB, BankAccountNumber, Reactivate, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels with the request and comes back unchanged in the completion event,
        ''' letting a caller match replies to concurrent calls or cancel one through CancelAsync.
        ''' </summary>
        Public Overloads Sub EditCustomerBankAccountAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal BankAccountName As String, ByVal BankAccountBSB As String, ByVal BankAccountNumber As String, ByVal Reactivate As String, ByVal Username As String, ByVal userState As Object)
            ' Creates the callback delegate once and caches it in its field, so repeated async
            ' calls reuse the same delegate instead of building a new one each time.
            If (Me.EditCustomerBankAccountOperationCompleted Is Nothing) Then
                Me.EditCustomerBankAccountOperationCompleted = AddressOf Me.OnEditCustomerBankAccountOperationCompleted
            End If
            ' Returns at once; the base class later posts the callback through the synchronization
            ' context captured when the call started, so on a UI thread the event runs on that
            ' thread.
            Me.InvokeAsync("EditCustomerBankAccount", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, BankAccountName, BankAccountBSB, BankAccountNumber, Reactivate, Username}, Me.EditCustomerBankAccountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the async call; arg is always the InvokeCompletedEventArgs that
        ''' the base class builds.
        ''' </summary>
        Private Sub OnEditCustomerBankAccountOperationCompleted(ByVal arg As Object)
            ' Checks the event's hidden backing field so that no event arguments are built when
            ' nothing has subscribed; the reply is then simply dropped.
            If (Not (Me.EditCustomerBankAccountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the whole Results array together with Error, Cancelled and UserState;
                ' when Error is set or Cancelled is True the results are not meaningful.
                RaiseEvent EditCustomerBankAccountCompleted(Me, New EditCustomerBankAccountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike most operations here, its parameters carry no nullable markers and the expiry
        ''' year and month are plain Integers with no Specified companion, so those two values are
        ''' always sent, 0 included.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/IPCIService/EditCustomerCreditCard", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EditCustomerCreditCard(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NameOnCreditCard As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryYear As Integer, ByVal CreditCardExpiryMonth As Integer, ByVal Reactivate As String, ByVal Username As String) As EziResponseOfstring
            ' Nine values in parameter order, with year before month as in the signature.
            Dim results() As Object = Me.Invoke("EditCustomerCreditCard", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, NameOnCreditCard, CreditCardNumber, CreditCardExpiryYear, CreditCardExpiryMonth, Reactivate, Username})
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState, with the same consequences as the other single-call
        ''' overloads.
        ''' </summary>
        Public Overloads Sub EditCustomerCreditCardAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NameOnCreditCard As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryYear As Integer, ByVal CreditCardExpiryMonth As Integer, ByVal Reactivate As String, ByVal Username As String)
            Me.EditCustomerCreditCardAsync(DigitalKey, EziDebitCustomerID, YourSystemReference, NameOnCreditCard, CreditCardNumber, CreditCardExpiryYear, CreditCardExpiryMonth, Reactivate, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback pattern as the other async overloads, keyed to its own field and
        ''' completion handler.
        ''' </summary>
        Public Overloads Sub EditCustomerCreditCardAsync(ByVal DigitalKey As String, ByVal EziDebitCustomerID As String, ByVal YourSystemReference As String, ByVal NameOnCreditCard As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryYear As Integer, ByVal CreditCardExpiryMonth As Integer, ByVal Reactivate As String, ByVal Username As String, ByVal userState As Object)
            If (Me.EditCustomerCreditCardOperationCompleted Is Nothing) Then
                Me.EditCustomerCreditCardOperationCompleted = AddressOf Me.OnEditCustomerCreditCardOperationCompleted
            End If
            Me.InvokeAsync("EditCustomerCreditCard", New Object() {DigitalKey, EziDebitCustomerID, YourSystemReference, NameOnCreditCard, CreditCardNumber, CreditCardExpiryYear, CreditCardExpiryMonth, Reactivate, Username}, Me.EditCustomerCreditCardOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the completion event only when it has at least one handler.
        ''' </summary>
        Private Sub OnEditCustomerCreditCardOperationCompleted(ByVal arg As Object)
            If (Not (Me.EditCustomerCreditCardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EditCustomerCreditCardCompleted(Me, New EditCustomerCreditCardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Boolean parameters ending in Specified are marked XmlIgnore: they are not sent as
        ''' elements but tell the serializer whether to send the value before them. For example
        ''' PaymentAmountInCents 1250 with PaymentAmountInCentsSpecified False sends no amount at
        ''' all, so callers must set each flag True for the value to reach the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/IPCIService/AddCardDebit", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddCardDebit(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourGeneralReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal LastName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal FirstName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EmailAddress As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal MobilePhoneNumber As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal NameOnCreditCard As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal CreditCardNumber As String, ByVal CreditCardExpiryYear As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal CreditCardExpiryYearSpecified As Boolean, ByVal CreditCardExpiryMonth As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal CreditCardExpiryMonthSpecified As Boolean, ByVal PaymentAmountInCents As Long, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal PaymentAmountInCentsSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DebitDate As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SmsPaymentReminder As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SmsFailedNotification As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SmsExpiredCard As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfNewCustomerXcXH3liW
            ' Twenty-one values, each Specified flag directly after its value; inserting or moving
            ' a parameter means updating this array and both async overloads to match.
            Dim results() As Object = Me.Invoke("AddCardDebit", New Object() {DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, EmailAddress, MobilePhoneNumber, PaymentReference, NameOnCreditCard, CreditCardNumber, CreditCardExpiryYear, CreditCardExpiryYearSpecified, CreditCardExpiryMonth, CreditCardExpiryMonthSpecified, PaymentAmountInCents, PaymentAmountInCentsSpecified, DebitDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username})
            Return CType(results(0),EziResponseOfNewCustomerXcXH3liW)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub AddCardDebitAsync(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal PaymentReference As String, ByVal NameOnCreditCard As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryYear As Integer, ByVal CreditCardExpiryYearSpecified As Boolean, ByVal CreditCardExpiryMonth As Integer, ByVal CreditCardExpiryMonthSpecified As Boolean, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal DebitDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String)
            Me.AddCardDebitAsync(DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, EmailAddress, MobilePhoneNumber, PaymentReference, NameOnCreditCard, CreditCardNumber, CreditCardExpiryYear, CreditCardExpiryYearSpecified, CreditCardExpiryMonth, CreditCardExpiryMonthSpecified, PaymentAmountInCents, PaymentAmountInCentsSpecified, DebitDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Must pass the same twenty-one values in the same order as the synchronous call, since
        ''' both go through the same serialization.
        ''' </summary>
        Public Overloads Sub AddCardDebitAsync(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal PaymentReference As String, ByVal NameOnCreditCard As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryYear As Integer, ByVal CreditCardExpiryYearSpecified As Boolean, ByVal CreditCardExpiryMonth As Integer, ByVal CreditCardExpiryMonthSpecified As Boolean, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal DebitDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String, ByVal userState As Object)
            If (Me.AddCardDebitOperationCompleted Is Nothing) Then
                Me.AddCardDebitOperationCompleted = AddressOf Me.OnAddCardDebitOperationCompleted
            End If
            Me.InvokeAsync("AddCardDebit", New Object() {DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, EmailAddress, MobilePhoneNumber, PaymentReference, NameOnCreditCard, CreditCardNumber, CreditCardExpiryYear, CreditCardExpiryYearSpecified, CreditCardExpiryMonth, CreditCardExpiryMonthSpecified, PaymentAmountInCents, PaymentAmountInCentsSpecified, DebitDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username}, Me.AddCardDebitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the base-class completion data into the operation's own event arguments and
        ''' raises the event only when it has handlers.
        ''' </summary>
        Private Sub OnAddCardDebitOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddCardDebitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddCardDebitCompleted(Me, New AddCardDebitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as the card debit call but with three bank-account strings in place of the
        ''' card fields; only the amount has a Specified flag, so every string is sent, with nil for
        ''' Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/IPCIService/AddBankDebit", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddBankDebit(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourGeneralReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal LastName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal FirstName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EmailAddress As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal MobilePhoneNumber As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentReference As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal BankAccountName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal BankAccountBSB As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal BankAccountNumber As String, ByVal PaymentAmountInCents As Long, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal PaymentAmountInCentsSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DebitDate As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SmsPaymentReminder As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SmsFailedNotification As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal SmsExpiredCard As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal Username As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfNewCustomerXcXH3liW
            ' Eighteen values in signature order; the amount in cents and its Specified flag sit
            ' between the account number and the debit date.
            Dim results() As Object = Me.Invoke("AddBankDebit", New Object() {DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, EmailAddress, MobilePhoneNumber, PaymentReference, BankAccountName, BankAccountBSB, BankAccountNumber, PaymentAmountInCents, PaymentAmountInCentsSpecified, DebitDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username})
            Return CType(results(0),EziResponseOfNewCustomerXcXH3liW)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub AddBankDebitAsync(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal PaymentReference As String, ByVal BankAccountName As String, ByVal BankAccountBSB As String, ByVal BankAccountNumber As String, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal DebitDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String)
            Me.AddBankDebitAsync(DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, EmailAddress, MobilePhoneNumber, PaymentReference, BankAccountName, BankAccountBSB, BankAccountNumber, PaymentAmountInCents, PaymentAmountInCentsSpecified, DebitDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own cached callback field, so async calls to other operations do not affect
        ''' this one's completion handling.
        ''' </summary>
        Public Overloads Sub AddBankDebitAsync(ByVal DigitalKey As String, ByVal YourSystemReference As String, ByVal YourGeneralReference As String, ByVal LastName As String, ByVal FirstName As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal PaymentReference As String, ByVal BankAccountName As String, ByVal BankAccountBSB As String, ByVal BankAccountNumber As String, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal DebitDate As String, ByVal SmsPaymentReminder As String, ByVal SmsFailedNotification As String, ByVal SmsExpiredCard As String, ByVal Username As String, ByVal userState As Object)
            If (Me.AddBankDebitOperationCompleted Is Nothing) Then
                Me.AddBankDebitOperationCompleted = AddressOf Me.OnAddBankDebitOperationCompleted
            End If
            Me.InvokeAsync("AddBankDebit", New Object() {DigitalKey, YourSystemReference, YourGeneralReference, LastName, FirstName, EmailAddress, MobilePhoneNumber, PaymentReference, BankAccountName, BankAccountBSB, BankAccountNumber, PaymentAmountInCents, PaymentAmountInCentsSpecified, DebitDate, SmsPaymentReminder, SmsFailedNotification, SmsExpiredCard, Username}, Me.AddBankDebitOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that raises the bank debit event only when at least one handler is
        ''' attached.
        ''' </summary>
        Private Sub OnAddBankDebitOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddBankDebitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddBankDebitCompleted(Me, New AddBankDebitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Here the card expiry month and year are strings and come month first, whereas the card
        ''' debit and card edit calls take Integers with year first; argument order must be checked
        ''' at each call site.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/IPCIService/ProcessRealtimeCreditCardPayment", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProcessRealtimeCreditCardPayment(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal CreditCardNumber As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal CreditCardExpiryMonth As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal CreditCardExpiryYear As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal CreditCardCCV As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal NameOnCreditCard As String, ByVal PaymentAmountInCents As Long, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal PaymentAmountInCentsSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal CustomerName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal PaymentReference As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfRealtimePaymentResponseTHgMB7oL
            ' Ten values; the amount's Specified flag must be True or the amount element is left
            ' out of the request.
            Dim results() As Object = Me.Invoke("ProcessRealtimeCreditCardPayment", New Object() {DigitalKey, CreditCardNumber, CreditCardExpiryMonth, CreditCardExpiryYear, CreditCardCCV, NameOnCreditCard, PaymentAmountInCents, PaymentAmountInCentsSpecified, CustomerName, PaymentReference})
            Return CType(results(0),EziResponseOfRealtimePaymentResponseTHgMB7oL)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub ProcessRealtimeCreditCardPaymentAsync(ByVal DigitalKey As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryMonth As String, ByVal CreditCardExpiryYear As String, ByVal CreditCardCCV As String, ByVal NameOnCreditCard As String, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal CustomerName As String, ByVal PaymentReference As String)
            Me.ProcessRealtimeCreditCardPaymentAsync(DigitalKey, CreditCardNumber, CreditCardExpiryMonth, CreditCardExpiryYear, CreditCardCCV, NameOnCreditCard, PaymentAmountInCents, PaymentAmountInCentsSpecified, CustomerName, PaymentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates this operation's callback, then starts the request with the ten values in
        ''' signature order.
        ''' </summary>
        Public Overloads Sub ProcessRealtimeCreditCardPaymentAsync(ByVal DigitalKey As String, ByVal CreditCardNumber As String, ByVal CreditCardExpiryMonth As String, ByVal CreditCardExpiryYear As String, ByVal CreditCardCCV As String, ByVal NameOnCreditCard As String, ByVal PaymentAmountInCents As Long, ByVal PaymentAmountInCentsSpecified As Boolean, ByVal CustomerName As String, ByVal PaymentReference As String, ByVal userState As Object)
            If (Me.ProcessRealtimeCreditCardPaymentOperationCompleted Is Nothing) Then
                Me.ProcessRealtimeCreditCardPaymentOperationCompleted = AddressOf Me.OnProcessRealtimeCreditCardPaymentOperationCompleted
            End If
            Me.InvokeAsync("ProcessRealtimeCreditCardPayment", New Object() {DigitalKey, CreditCardNumber, CreditCardExpiryMonth, CreditCardExpiryYear, CreditCardCCV, NameOnCreditCard, PaymentAmountInCents, PaymentAmountInCentsSpecified, CustomerName, PaymentReference}, Me.ProcessRealtimeCreditCardPaymentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the payment completion event only if it has handlers; failures arrive through the
        ''' Error property rather than as a thrown exception.
        ''' </summary>
        Private Sub OnProcessRealtimeCreditCardPaymentOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProcessRealtimeCreditCardPaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProcessRealtimeCreditCardPaymentCompleted(Me, New ProcessRealtimeCreditCardPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three nullable strings; passing Nothing sends a nil element rather than omitting it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/IPCIService/GetCustomerAccountDetails", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomerAccountDetails(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal DigitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal EzidebitCustomerID As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal YourSystemReference As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfAccountDetailsTHgMB7oL
            ' The returned object is cast straight from results(0), so a reply of another type
            ' would fail with an InvalidCastException.
            Dim results() As Object = Me.Invoke("GetCustomerAccountDetails", New Object() {DigitalKey, EzidebitCustomerID, YourSystemReference})
            Return CType(results(0),EziResponseOfAccountDetailsTHgMB7oL)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub GetCustomerAccountDetailsAsync(ByVal DigitalKey As String, ByVal EzidebitCustomerID As String, ByVal YourSystemReference As String)
            Me.GetCustomerAccountDetailsAsync(DigitalKey, EzidebitCustomerID, YourSystemReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the lookup asynchronously with the three values in signature order.
        ''' </summary>
        Public Overloads Sub GetCustomerAccountDetailsAsync(ByVal DigitalKey As String, ByVal EzidebitCustomerID As String, ByVal YourSystemReference As String, ByVal userState As Object)
            If (Me.GetCustomerAccountDetailsOperationCompleted Is Nothing) Then
                Me.GetCustomerAccountDetailsOperationCompleted = AddressOf Me.OnGetCustomerAccountDetailsOperationCompleted
            End If
            Me.InvokeAsync("GetCustomerAccountDetails", New Object() {DigitalKey, EzidebitCustomerID, YourSystemReference}, Me.GetCustomerAccountDetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the account details event only when a handler is attached.
        ''' </summary>
        Private Sub OnGetCustomerAccountDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCustomerAccountDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCustomerAccountDetailsCompleted(Me, New GetCustomerAccountDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameter names are camelCase here, and in wrapped literal style they become the request
        ''' element names, so renaming these parameters changes what is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/IPCIService/ProcessRealtimeTokenPayment", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProcessRealtimeTokenPayment(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal digitalKey As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal token As String, ByVal paymentAmountInCents As Long, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal paymentAmountInCentsSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal customerName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal paymentReference As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfRealtimePaymentResponseTHgMB7oL
            ' Six values, with the amount's Specified flag directly after the amount.
            Dim results() As Object = Me.Invoke("ProcessRealtimeTokenPayment", New Object() {digitalKey, token, paymentAmountInCents, paymentAmountInCentsSpecified, customerName, paymentReference})
            Return CType(results(0),EziResponseOfRealtimePaymentResponseTHgMB7oL)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub ProcessRealtimeTokenPaymentAsync(ByVal digitalKey As String, ByVal token As String, ByVal paymentAmountInCents As Long, ByVal paymentAmountInCentsSpecified As Boolean, ByVal customerName As String, ByVal paymentReference As String)
            Me.ProcessRealtimeTokenPaymentAsync(digitalKey, token, paymentAmountInCents, paymentAmountInCentsSpecified, customerName, paymentReference, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates this operation's callback, then starts the request with the same six
        ''' values in order.
        ''' </summary>
        Public Overloads Sub ProcessRealtimeTokenPaymentAsync(ByVal digitalKey As String, ByVal token As String, ByVal paymentAmountInCents As Long, ByVal paymentAmountInCentsSpecified As Boolean, ByVal customerName As String, ByVal paymentReference As String, ByVal userState As Object)
            If (Me.ProcessRealtimeTokenPaymentOperationCompleted Is Nothing) Then
                Me.ProcessRealtimeTokenPaymentOperationCompleted = AddressOf Me.OnProcessRealtimeTokenPaymentOperationCompleted
            End If
            Me.InvokeAsync("ProcessRealtimeTokenPayment", New Object() {digitalKey, token, paymentAmountInCents, paymentAmountInCentsSpecified, customerName, paymentReference}, Me.ProcessRealtimeTokenPaymentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the token payment event only when a handler is attached.
        ''' </summary>
        Private Sub OnProcessRealtimeTokenPaymentOperationCompleted(ByVal arg As Object)
            If (Not (Me.ProcessRealtimeTokenPaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProcessRealtimeTokenPaymentCompleted(Me, New ProcessRealtimeTokenPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single string in, string response out; it shares the response type used by the two edit
        ''' operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://px.ezidebit.com.au/IPCIService/TestFunction", RequestNamespace:="https://px.ezidebit.com.au/", ResponseNamespace:="https://px.ezidebit.com.au/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestFunction(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal input As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> EziResponseOfstring
            ' One-element array; results(0) is the reply, and Nothing input is sent as a nil
            ' element.
            Dim results() As Object = Me.Invoke("TestFunction", New Object() {input})
            Return CType(results(0),EziResponseOfstring)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub TestFunctionAsync(ByVal input As String)
            Me.TestFunctionAsync(input, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates this operation's callback, then starts the request asynchronously.
        ''' </summary>
        Public Overloads Sub TestFunctionAsync(ByVal input As String, ByVal userState As Object)
            If (Me.TestFunctionOperationCompleted Is Nothing) Then
                Me.TestFunctionOperationCompleted = AddressOf Me.OnTestFunctionOperationCompleted
            End If
            Me.InvokeAsync("TestFunction", New Object() {input}, Me.TestFunctionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the test completion event only when a handler is attached.
        ''' </summary>
        Private Sub OnTestFunctionOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestFunctionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestFunctionCompleted(Me, New TestFunctionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending async call started with this userState; its completion event then
        ''' reports Cancelled as True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as a local endpoint for the credential logic; Nothing
        ''' and String.Empty return False without parsing.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Requires an absolute URI; a relative or malformed string throws UriFormatException,
            ' which reaches the caller of the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
