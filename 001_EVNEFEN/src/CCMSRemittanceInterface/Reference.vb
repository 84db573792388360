' Provides a SOAP client proxy for two paged payment queries, QueryRemittance and QueryPayments,
' together with the request, payment item and reply types they exchange. Each query has a blocking
' form that returns the reply directly. Each also has an Async form that returns at once and later
' raises a Completed event. The proxy records whether UseDefaultCredentials was chosen by the
' caller, so that moving the URL off a local test host drops only credentials it turned on itself.
' The two queries take identically shaped inputs and return Payment arrays, and optional Date and
' Decimal values follow the XmlSerializer Specified convention.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CCMSRemittanceInterface
    
    ''' <summary>
    ''' Inherits WebServicesClientProtocol from Microsoft.Web.Services3, so every call goes through
    ''' that library's SOAP pipeline. WebServiceBinding names the binding whose operations this
    ''' proxy exposes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FaCSIARemittanceInterface", [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FaCSIARemittanceInterface
        Inherits Microsoft.Web.Services3.WebServicesClientProtocol
        
        ''' <summary>
        ''' Each completion delegate is created on the first asynchronous call of its kind and
        ''' reused afterward; it stays Nothing until then.
        ''' </summary>
        Private QueryRemittanceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QueryPaymentsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set True once the caller assigns UseDefaultCredentials, or when the proxy starts on a
        ''' non-local URL. The Url setter reads it to decide whether it may switch default
        ''' credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Assigning Url runs the shadowed setter while MyBase.Url is still unset, so that setter
        ''' changes nothing. The check that follows turns on default credentials only for a
        ''' local-host endpoint, and records that this was the proxy's own choice rather than the
        ''' caller's.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings, so changing that setting redirects
            ' every proxy created afterward.
            Me.Url = My.MySettings.Default.KM5_CCMSRemittanceInterface_FaCSIARemittanceInterface
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows rather than overrides, so the credential logic runs only when Url is set through
        ''' a reference of this class type; a reference typed as the base class bypasses it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are switched off only when all three conditions hold: the
                ' current URL is local, the proxy turned the credentials on itself, and the new
                ' URL is not local. For example, a proxy built on localhost port 8080 and then
                ' pointed at a remote host drops them to False. Had the caller set
                ' UseDefaultCredentials, they would stay. The new value is parsed as a Uri here,
                ' so a malformed URL throws before anything is assigned.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment here, even of the current value, marks the choice as explicit, so later
        ''' Url changes leave it alone.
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
        ''' Raised only when a matching Async call finishes; the blocking methods never raise these
        ''' events.
        ''' </summary>
        Public Event QueryRemittanceCompleted As QueryRemittanceCompletedEventHandler
        
        Public Event QueryPaymentsCompleted As QueryPaymentsCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal with Bare parameters: the input object itself becomes the SOAP body
        ''' element, with no wrapper named after the method. The QueryRemittance_Output element is
        ''' read back whole. The first attribute argument is the SOAPAction value sent with the
        ''' request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:QueryRemittance", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function QueryRemittance(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal QueryRemittance_Input As QueryRemittance_Input) As <System.Xml.Serialization.XmlElementAttribute("QueryRemittance_Output", [Namespace]:="http://facsia.gov.au/interfaces")> QueryRemittance_Output
            ' Invoke blocks until the reply arrives and throws on a SOAP fault or transport error.
            ' The returned array holds the deserialised reply at index 0.
            Dim results() As Object = Me.Invoke("QueryRemittance", New Object() {QueryRemittance_Input})
            Return CType(results(0),QueryRemittance_Output)
        End Function
        
        ''' <summary>
        ''' This overload takes no caller state and forwards Nothing as userState.
        ''' </summary>
        Public Overloads Sub QueryRemittanceAsync(ByVal QueryRemittance_Input As QueryRemittance_Input)
            Me.QueryRemittanceAsync(QueryRemittance_Input, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is built once and cached. InvokeAsync returns without waiting,
        ''' and userState comes back unchanged in the event arguments so the handler can tell calls
        ''' apart; CancelAsync also matches on it.
        ''' </summary>
        Public Overloads Sub QueryRemittanceAsync(ByVal QueryRemittance_Input As QueryRemittance_Input, ByVal userState As Object)
            If (Me.QueryRemittanceOperationCompleted Is Nothing) Then
                Me.QueryRemittanceOperationCompleted = AddressOf Me.OnQueryRemittanceOperationCompleted
            End If
            Me.InvokeAsync("QueryRemittance", New Object() {QueryRemittance_Input}, Me.QueryRemittanceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the pending call finishes; arg is the InvokeCompletedEventArgs passed in by
        ''' the base class. QueryRemittanceCompletedEvent is the hidden backing field VB creates for
        ''' the event, so a call with no subscriber finishes silently and its result or error is
        ''' dropped.
        ''' </summary>
        Private Sub OnQueryRemittanceOperationCompleted(ByVal arg As Object)
            If (Not (Me.QueryRemittanceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass straight into the event arguments,
                ' which are the only route to the reply.
                RaiseEvent QueryRemittanceCompleted(Me, New QueryRemittanceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same document/literal bare shape as QueryRemittance; only the SOAPAction and the body
        ''' element names differ. Its input and output types mirror those of QueryRemittance field
        ''' for field.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:QueryPayments", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function QueryPayments(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal QueryPayments_Input As QueryPayments_Input) As <System.Xml.Serialization.XmlElementAttribute("QueryPayments_Output", [Namespace]:="http://facsia.gov.au/interfaces")> QueryPayments_Output
            ' results(0) is cast with CType, so a reply that deserialises to another type throws
            ' InvalidCastException here.
            Dim results() As Object = Me.Invoke("QueryPayments", New Object() {QueryPayments_Input})
            Return CType(results(0),QueryPayments_Output)
        End Function
        
        Public Overloads Sub QueryPaymentsAsync(ByVal QueryPayments_Input As QueryPayments_Input)
            Me.QueryPaymentsAsync(QueryPayments_Input, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches its own delegate separately from the remittance one, so each kind of call
        ''' completes through its own handler and event.
        ''' </summary>
        Public Overloads Sub QueryPaymentsAsync(ByVal QueryPayments_Input As QueryPayments_Input, ByVal userState As Object)
            If (Me.QueryPaymentsOperationCompleted Is Nothing) Then
                Me.QueryPaymentsOperationCompleted = AddressOf Me.OnQueryPaymentsOperationCompleted
            End If
            Me.InvokeAsync("QueryPayments", New Object() {QueryPayments_Input}, Me.QueryPaymentsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises QueryPaymentsCompleted only when at least one handler is attached; otherwise the
        ''' outcome is discarded.
        ''' </summary>
        Private Sub OnQueryPaymentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.QueryPaymentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent QueryPaymentsCompleted(Me, New QueryPaymentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending asynchronous call that was started
        ''' with the same userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Request for QueryRemittance, made of filter fields, paging fields and optional dates. Unset
    ''' strings are omitted, and each Date is sent only while its Specified flag is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryRemittance_Input
        
        Private attendanceIdField As String
        
        Private paymentLineItemIdField As String
        
        Private enrolmentIdField As String
        
        ''' <summary>
        ''' Each Date here has its own Specified flag, so either one can be sent without the other.
        ''' </summary>
        Private datePaidToField As Date
        
        Private datePaidToFieldSpecified As Boolean
        
        Private pageNumberField As String
        
        Private updatedSinceField As Date
        
        Private updatedSinceFieldSpecified As Boolean
        
        Private pageSizeField As String
        
        Private sourceSystemCodeField As String
        
        Private cCBApprovalIdField As String
        
        Private datePaidFromField As Date
        
        Private datePaidFromFieldSpecified As Boolean
        
        Private clearingNumberField As String
        
        Private transactionIdField As String
        
        Public Property AttendanceId() As String
            Get
                Return Me.attendanceIdField
            End Get
            Set
                Me.attendanceIdField = value
            End Set
        End Property
        
        Public Property PaymentLineItemId() As String
            Get
                Return Me.paymentLineItemIdField
            End Get
            Set
                Me.paymentLineItemIdField = value
            End Set
        End Property
        
        Public Property EnrolmentId() As String
            Get
                Return Me.enrolmentIdField
            End Get
            Set
                Me.enrolmentIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only element, so the time of day is dropped; nothing is sent unless
        ''' DatePaidToSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DatePaidTo() As Date
            Get
                Return Me.datePaidToField
            End Get
            Set
                Me.datePaidToField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Ignored by the XML itself; XmlSerializer pairs it with DatePaidTo by name. It defaults
        ''' to False, so it must be set True alongside the date.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatePaidToSpecified() As Boolean
            Get
                Return Me.datePaidToFieldSpecified
            End Get
            Set
                Me.datePaidToFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer-typed text; give a whole number as a string such as "2", or Nothing to omit it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageNumber() As String
            Get
                Return Me.pageNumberField
            End Get
            Set
                Me.pageNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no DataType, this goes out as a full date and time rather than a bare date.
        ''' UpdatedSinceSpecified must also be True for it to be sent.
        ''' </summary>
        Public Property UpdatedSince() As Date
            Get
                Return Me.updatedSinceField
            End Get
            Set
                Me.updatedSinceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UpdatedSinceSpecified() As Boolean
            Get
                Return Me.updatedSinceFieldSpecified
            End Get
            Set
                Me.updatedSinceFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same integer-as-text handling as PageNumber.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageSize() As String
            Get
                Return Me.pageSizeField
            End Get
            Set
                Me.pageSizeField = value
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
        
        Public Property CCBApprovalId() As String
            Get
                Return Me.cCBApprovalIdField
            End Get
            Set
                Me.cCBApprovalIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only, and sent only when DatePaidFromSpecified is True, independently of
        ''' DatePaidTo.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DatePaidFrom() As Date
            Get
                Return Me.datePaidFromField
            End Get
            Set
                Me.datePaidFromField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatePaidFromSpecified() As Boolean
            Get
                Return Me.datePaidFromFieldSpecified
            End Get
            Set
                Me.datePaidFromFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain text with no schema type set, so it is passed through as given.
        ''' </summary>
        Public Property ClearingNumber() As String
            Get
                Return Me.clearingNumberField
            End Get
            Set
                Me.clearingNumberField = value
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
    ''' One payment item inside a reply's ListOfPayments, filled by deserialisation. Any value may
    ''' be missing: strings come back as Nothing, and each Date or Decimal is meaningful only when
    ''' its Specified flag is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class Payment
        
        Private gSTCodeField As String
        
        ''' <summary>
        ''' Decimal holds exact base-ten amounts, and its default is zero. The paired Specified flag
        ''' is therefore the only way to tell an absent amount from a real zero.
        ''' </summary>
        Private gSTInclusiveAmountField As Decimal
        
        Private gSTInclusiveAmountFieldSpecified As Boolean
        
        Private paymentLineItemIdField As String
        
        Private cCBApprovalIdField As String
        
        Private gSTExclusiveAmountField As Decimal
        
        Private gSTExclusiveAmountFieldSpecified As Boolean
        
        Private attendanceIdField As String
        
        Private datePaidField As Date
        
        Private datePaidFieldSpecified As Boolean
        
        Private enrolmentIdField As String
        
        Private payeeIdField As String
        
        Private financialYearField As String
        
        Private clearingNumberField As String
        
        Private invoiceNumberField As String
        
        Private offsetIndicatorField As String
        
        Private paymentOrRefundField As String
        
        Private organisationInvoiceNumberField As String
        
        Private processingDateField As Date
        
        Private processingDateFieldSpecified As Boolean
        
        Private paymentTypeField As String
        
        Private remittanceDescriptionField As String
        
        Private caseIdField As String
        
        Private caseClaimIdField As String
        
        Private entitlementAdjustmentIdField As String
        
        Private activityIdField As String
        
        Public Property GSTCode() As String
            Get
                Return Me.gSTCodeField
            End Get
            Set
                Me.gSTCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With no DataType attribute, this maps to xs:decimal. It is written only when
        ''' GSTInclusiveAmountSpecified is True, and on reading, that flag is True only if the
        ''' element was present.
        ''' </summary>
        Public Property GSTInclusiveAmount() As Decimal
            Get
                Return Me.gSTInclusiveAmountField
            End Get
            Set
                Me.gSTInclusiveAmountField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property GSTInclusiveAmountSpecified() As Boolean
            Get
                Return Me.gSTInclusiveAmountFieldSpecified
            End Get
            Set
                Me.gSTInclusiveAmountFieldSpecified = value
            End Set
        End Property
        
        Public Property PaymentLineItemId() As String
            Get
                Return Me.paymentLineItemIdField
            End Get
            Set
                Me.paymentLineItemIdField = value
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
        
        ''' <summary>
        ''' Stored separately from the inclusive amount; nothing here derives one from the other, so
        ''' each holds what the reply gave.
        ''' </summary>
        Public Property GSTExclusiveAmount() As Decimal
            Get
                Return Me.gSTExclusiveAmountField
            End Get
            Set
                Me.gSTExclusiveAmountField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Gates GSTExclusiveAmount the same way GSTInclusiveAmountSpecified gates the inclusive
        ''' amount.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property GSTExclusiveAmountSpecified() As Boolean
            Get
                Return Me.gSTExclusiveAmountFieldSpecified
            End Get
            Set
                Me.gSTExclusiveAmountFieldSpecified = value
            End Set
        End Property
        
        Public Property AttendanceId() As String
            Get
                Return Me.attendanceIdField
            End Get
            Set
                Me.attendanceIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only; read DatePaidSpecified first, since a missing element leaves the default Date
        ''' here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DatePaid() As Date
            Get
                Return Me.datePaidField
            End Get
            Set
                Me.datePaidField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatePaidSpecified() As Boolean
            Get
                Return Me.datePaidFieldSpecified
            End Get
            Set
                Me.datePaidFieldSpecified = value
            End Set
        End Property
        
        Public Property EnrolmentId() As String
            Get
                Return Me.enrolmentIdField
            End Get
            Set
                Me.enrolmentIdField = value
            End Set
        End Property
        
        Public Property PayeeId() As String
            Get
                Return Me.payeeIdField
            End Get
            Set
                Me.payeeIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as raw text; no format is checked or parsed on this side.
        ''' </summary>
        Public Property FinancialYear() As String
            Get
                Return Me.financialYearField
            End Get
            Set
                Me.financialYearField = value
            End Set
        End Property
        
        Public Property ClearingNumber() As String
            Get
                Return Me.clearingNumberField
            End Get
            Set
                Me.clearingNumberField = value
            End Set
        End Property
        
        Public Property InvoiceNumber() As String
            Get
                Return Me.invoiceNumberField
            End Get
            Set
                Me.invoiceNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain text rather than a Boolean, so callers compare the exact string value.
        ''' </summary>
        Public Property OffsetIndicator() As String
            Get
                Return Me.offsetIndicatorField
            End Get
            Set
                Me.offsetIndicatorField = value
            End Set
        End Property
        
        Public Property PaymentOrRefund() As String
            Get
                Return Me.paymentOrRefundField
            End Get
            Set
                Me.paymentOrRefundField = value
            End Set
        End Property
        
        Public Property OrganisationInvoiceNumber() As String
            Get
                Return Me.organisationInvoiceNumberField
            End Get
            Set
                Me.organisationInvoiceNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only, gated by ProcessingDateSpecified like the other dates in this type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ProcessingDate() As Date
            Get
                Return Me.processingDateField
            End Get
            Set
                Me.processingDateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ProcessingDateSpecified() As Boolean
            Get
                Return Me.processingDateFieldSpecified
            End Get
            Set
                Me.processingDateFieldSpecified = value
            End Set
        End Property
        
        Public Property PaymentType() As String
            Get
                Return Me.paymentTypeField
            End Get
            Set
                Me.paymentTypeField = value
            End Set
        End Property
        
        Public Property RemittanceDescription() As String
            Get
                Return Me.remittanceDescriptionField
            End Get
            Set
                Me.remittanceDescriptionField = value
            End Set
        End Property
        
        Public Property CaseId() As String
            Get
                Return Me.caseIdField
            End Get
            Set
                Me.caseIdField = value
            End Set
        End Property
        
        Public Property CaseClaimId() As String
            Get
                Return Me.caseClaimIdField
            End Get
            Set
                Me.caseClaimIdField = value
            End Set
        End Property
        
        Public Property EntitlementAdjustmentId() As String
            Get
                Return Me.entitlementAdjustmentIdField
            End Get
            Set
                Me.entitlementAdjustmentIdField = value
            End Set
        End Property
        
        Public Property ActivityId() As String
            Get
                Return Me.activityIdField
            End Get
            Set
                Me.activityIdField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to QueryRemittance: an echoed TransactionId, a return code with error and message
    ''' texts, a LastPage marker and the payments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryRemittance_Output
        
        Private transactionIdField As String
        
        Private returnCodeField As String
        
        Private returnErrorField As String
        
        Private returnMessageField As String
        
        Private lastPageField As String
        
        Private listOfPaymentsField() As Payment
        
        Public Property TransactionId() As String
            Get
                Return Me.transactionIdField
            End Get
            Set
                Me.transactionIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer-typed text, so compare it as a string or parse it first. It is Nothing when the
        ''' element is absent.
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
        
        ''' <summary>
        ''' Plain text, not a Boolean, so test it against the exact string the service returns.
        ''' </summary>
        Public Property LastPage() As String
            Get
                Return Me.lastPageField
            End Get
            Set
                Me.lastPageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as a wrapper element with one child per Payment, and Nothing entries are skipped
        ''' rather than marked nil. If the wrapper is missing, the property stays Nothing, so check
        ''' it before iterating.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfPayments() As Payment()
            Get
                Return Me.listOfPaymentsField
            End Get
            Set
                Me.listOfPaymentsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same fields, element names and serialisation rules as QueryRemittance_Input, but a separate
    ''' type. A request built for one query cannot be passed to the other without copying each
    ''' field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryPayments_Input
        
        Private attendanceIdField As String
        
        Private paymentLineItemIdField As String
        
        Private enrolmentIdField As String
        
        Private datePaidToField As Date
        
        Private datePaidToFieldSpecified As Boolean
        
        Private pageNumberField As String
        
        Private updatedSinceField As Date
        
        Private updatedSinceFieldSpecified As Boolean
        
        Private pageSizeField As String
        
        Private sourceSystemCodeField As String
        
        Private cCBApprovalIdField As String
        
        Private datePaidFromField As Date
        
        Private datePaidFromFieldSpecified As Boolean
        
        Private clearingNumberField As String
        
        Private transactionIdField As String
        
        Public Property AttendanceId() As String
            Get
                Return Me.attendanceIdField
            End Get
            Set
                Me.attendanceIdField = value
            End Set
        End Property
        
        Public Property PaymentLineItemId() As String
            Get
                Return Me.paymentLineItemIdField
            End Get
            Set
                Me.paymentLineItemIdField = value
            End Set
        End Property
        
        Public Property EnrolmentId() As String
            Get
                Return Me.enrolmentIdField
            End Get
            Set
                Me.enrolmentIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only and gated by DatePaidToSpecified, as in QueryRemittance_Input.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DatePaidTo() As Date
            Get
                Return Me.datePaidToField
            End Get
            Set
                Me.datePaidToField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatePaidToSpecified() As Boolean
            Get
                Return Me.datePaidToFieldSpecified
            End Get
            Set
                Me.datePaidToFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer-typed text, like every PageNumber in these requests.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageNumber() As String
            Get
                Return Me.pageNumberField
            End Get
            Set
                Me.pageNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as a full date and time, and only while UpdatedSinceSpecified is True.
        ''' </summary>
        Public Property UpdatedSince() As Date
            Get
                Return Me.updatedSinceField
            End Get
            Set
                Me.updatedSinceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UpdatedSinceSpecified() As Boolean
            Get
                Return Me.updatedSinceFieldSpecified
            End Get
            Set
                Me.updatedSinceFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageSize() As String
            Get
                Return Me.pageSizeField
            End Get
            Set
                Me.pageSizeField = value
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
        
        Public Property CCBApprovalId() As String
            Get
                Return Me.cCBApprovalIdField
            End Get
            Set
                Me.cCBApprovalIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Date-only and gated by DatePaidFromSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DatePaidFrom() As Date
            Get
                Return Me.datePaidFromField
            End Get
            Set
                Me.datePaidFromField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatePaidFromSpecified() As Boolean
            Get
                Return Me.datePaidFromFieldSpecified
            End Get
            Set
                Me.datePaidFromFieldSpecified = value
            End Set
        End Property
        
        Public Property ClearingNumber() As String
            Get
                Return Me.clearingNumberField
            End Get
            Set
                Me.clearingNumberField = value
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
    ''' Reply to QueryPayments, shaped exactly like QueryRemittance_Output, with the same return
    ''' fields and the same Payment items.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryPayments_Output
        
        Private transactionIdField As String
        
        Private returnCodeField As String
        
        Private returnErrorField As String
        
        Private returnMessageField As String
        
        Private lastPageField As String
        
        Private listOfPaymentsField() As Payment
        
        Public Property TransactionId() As String
            Get
                Return Me.transactionIdField
            End Get
            Set
                Me.transactionIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer-typed text; Nothing when the reply omits it.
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
        
        Public Property LastPage() As String
            Get
                Return Me.lastPageField
            End Get
            Set
                Me.lastPageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same wrapper-and-items array rules as QueryRemittance_Output.ListOfPayments; it stays
        ''' Nothing when the reply has no wrapper element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfPayments() As Payment()
            Get
                Return Me.listOfPaymentsField
            End Get
            Set
                Me.listOfPaymentsField = value
            End Set
        End Property
    End Class
End Namespace
