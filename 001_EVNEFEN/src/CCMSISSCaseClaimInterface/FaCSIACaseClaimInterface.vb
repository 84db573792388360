' The CCMS inclusion support case claim interface: its client, request, reply and record types,
' and the completion arguments its delegates (Reference.vb) name.
Option Strict Off
Option Explicit On

Namespace CCMSISSCaseClaimInterface

    ''' <summary>
    ''' Blocking client proxy for four operations. Each public function sends one request object as
    ''' the SOAP body to Url and returns the deserialized reply object. Inheriting
    ''' WebServicesClientProtocol rather than the plain SOAP client lets WSE policies and security
    ''' tokens be attached to the outgoing message before a call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FaCSIACaseClaimInterface", [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FaCSIACaseClaimInterface
        Inherits Microsoft.Web.Services3.WebServicesClientProtocol

        Public Sub New()
            MyBase.New
            ' The endpoint is read from application settings when the client is constructed, so
            ' pointing at another server is a configuration change. Setting Url on an instance
            ' afterwards overrides it for that instance only.
            Me.Url = My.MySettings.Default.KM5_CCMSISSCaseClaimInterface_FaCSIACaseClaimInterface
        End Sub

        ''' <summary>
        ''' Document/literal with Bare parameters: the input object itself becomes the body element,
        ''' named by the XmlElementAttribute on the parameter, with no extra operation wrapper. The
        ''' action string is sent as the SOAPAction header of the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:QueryISCaseClaim", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function QueryISCaseClaim(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal QueryISCaseClaim_Input As QueryISCaseClaim_Input) As <System.Xml.Serialization.XmlElementAttribute("QueryISCaseClaim_Output", [Namespace]:="http://facsia.gov.au/interfaces")> QueryISCaseClaim_Output
            ' Invoke serializes the one-element argument array, posts it and deserializes the
            ' reply body. A SOAP fault from the service is thrown as a SoapException instead of
            ' returning a result.
            Dim results() As Object = Me.Invoke("QueryISCaseClaim", New Object() {QueryISCaseClaim_Input})
            ' The reply has a single part, so results(0) is the whole QueryISCaseClaim_Output
            ' element.
            Return CType(results(0),QueryISCaseClaim_Output)
        End Function

        ''' <summary>
        ''' Same call path as QueryISCaseClaim. Only the action, the element names and the reply
        ''' type differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:QueryISInnovativeSolutionsCaseClaim", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function QueryISInnovativeSolutionsCaseClaim(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal QueryISInnovativeSolutionsCaseClaim_Input As QueryISInnovativeSolutionsCaseClaim_Input) As <System.Xml.Serialization.XmlElementAttribute("QueryISInnovativeSolutionsCaseClaim_Output", [Namespace]:="http://facsia.gov.au/interfaces")> QueryISInnovativeSolutionsCaseClaim_Output
            Dim results() As Object = Me.Invoke("QueryISInnovativeSolutionsCaseClaim", New Object() {QueryISInnovativeSolutionsCaseClaim_Input})
            Return CType(results(0),QueryISInnovativeSolutionsCaseClaim_Output)
        End Function

        ''' <summary>
        ''' Same call path as QueryISCaseClaim. The request carries one NewISCaseClaim record
        ''' instead of query filters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:CreateISCaseClaim", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateISCaseClaim(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal CreateISCaseClaim_Input As CreateISCaseClaim_Input) As <System.Xml.Serialization.XmlElementAttribute("CreateISCaseClaim_Output", [Namespace]:="http://facsia.gov.au/interfaces")> CreateISCaseClaim_Output
            Dim results() As Object = Me.Invoke("CreateISCaseClaim", New Object() {CreateISCaseClaim_Input})
            Return CType(results(0),CreateISCaseClaim_Output)
        End Function

        ''' <summary>
        ''' Same call path as QueryISCaseClaim. The request carries one ISCaseClaimCancellation
        ''' record.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:CancelISCaseClaim", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CancelISCaseClaim(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal CancelISCaseClaim_Input As CancelISCaseClaim_Input) As <System.Xml.Serialization.XmlElementAttribute("CancelISCaseClaim_Output", [Namespace]:="http://facsia.gov.au/interfaces")> CancelISCaseClaim_Output
            Dim results() As Object = Me.Invoke("CancelISCaseClaim", New Object() {CancelISCaseClaim_Input})
            Return CType(results(0),CancelISCaseClaim_Output)
        End Function
    End Class

    ''' <summary>
    ''' AnonymousType means this class has no schema type name of its own; it is only the content of
    ''' the QueryISCaseClaim_Input body element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryISCaseClaim_Input
        ''' <summary>
        ''' String filters left as Nothing are omitted from the request body rather than sent empty.
        ''' </summary>
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property CCBApprovalId() As String
        Public Property ISCaseId() As String
        Public Property ISCaseClaimId() As String
        ''' <summary>
        ''' DataType date writes only the calendar date, so any time of day on the value is dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property WeekEnding() As Date
        ''' <summary>
        ''' The serializer writes WeekEnding only when this flag is True, and sets it True when the
        ''' element is read. For example, assigning WeekEnding while leaving WeekEndingSpecified
        ''' False sends no week filter at all.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property WeekEndingSpecified() As Boolean
        Public Property ISCaseClaimStatus() As String
        ''' <summary>
        ''' Without a DataType, UpdatedSince travels as a full date and time, unlike WeekEnding. It
        ''' is written only when UpdatedSinceSpecified is True.
        ''' </summary>
        Public Property UpdatedSince() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UpdatedSinceSpecified() As Boolean
        ''' <summary>
        ''' PageNumber and PageSize are xs:integer on the wire but held as String. The caller
        ''' formats the digits, and no Integer range limit applies here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageNumber() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageSize() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryISCaseClaim_Output
        ''' <summary>
        ''' ReturnMessage and LastPage arrive as raw text; nothing in this file interprets them.
        ''' </summary>
        Public Property ReturnMessage() As String
        Public Property LastPage() As String
        ''' <summary>
        ''' The claims arrive inside a ListOfISCaseClaims wrapper element with one ISCaseClaim child
        ''' per item. If the wrapper is absent the property stays Nothing, so test it before
        ''' looping.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfISCaseClaims() As ISCaseClaim()
    End Class

    ''' <summary>
    ''' Same paging and UpdatedSince handling as QueryISCaseClaim_Input. The only other filters are
    ''' CCBApprovalId and CaseClaimStatus, with no case, claim or week filters.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryISInnovativeSolutionsCaseClaim_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property CCBApprovalId() As String
        Public Property CaseClaimStatus() As String
        Public Property UpdatedSince() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property UpdatedSinceSpecified() As Boolean
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageNumber() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property PageSize() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryISInnovativeSolutionsCaseClaim_Output
        Public Property ReturnMessage() As String
        Public Property LastPage() As String
        ''' <summary>
        ''' With no ElementName given, each array item is written and read under the type name
        ''' ISInnovationCaseClaim, inside the ListOfISInnovativeSolutionsCaseClaims wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfISInnovativeSolutionsCaseClaims() As ISInnovationCaseClaim()
    End Class

    ''' <summary>
    ''' Cancellation request: the claim to cancel is described entirely by the
    ''' ISCaseClaimCancellation record. If that record is Nothing, it is omitted from the body.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CancelISCaseClaim_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property ISCaseClaimCancellation() As ISCaseClaimCancellation
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CancelISCaseClaim_Output
        ''' <summary>
        ''' ReturnCode is an xs:integer kept as text, so check it for Nothing before parsing or
        ''' comparing it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property ReturnCode() As String
        Public Property ReturnMessage() As String
    End Class

    ''' <summary>
    ''' Creation request wrapping a single NewISCaseClaim record next to the transaction and source
    ''' codes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CreateISCaseClaim_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property NewISCaseClaim() As NewISCaseClaim
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CreateISCaseClaim_Output
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property ReturnCode() As String
        Public Property ReturnMessage() As String
        Public Property ISCaseClaimId() As String
    End Class

    ''' <summary>
    ''' A named schema type, unlike the request and reply wrappers, so it can be reused under other
    ''' elements of the same XML namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class NewISCaseClaim
        Public Property CCBApprovalId() As String
        Public Property ISCaseId() As String
        Public Property ServiceProviderISCaseClaimReference() As String
        ''' <summary>
        ''' WeekEnding has no Specified flag here, so it is always written as a date only. Leaving
        ''' it unset sends Date.MinValue, that is 0001-01-01.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property WeekEnding() As Date
        Public Property ISPaymentType() As String
        Public Property ServiceProvision() As String
        ''' <summary>
        ''' HoursClaimed is a String, so the caller controls its number format; no conversion or
        ''' rounding happens on this side.
        ''' </summary>
        Public Property HoursClaimed() As String
        Public Property AuthorisedPersonId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
    End Class

    ''' <summary>
    ''' All members are strings with no Specified flags, and any left Nothing is simply left out of
    ''' the cancellation element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class ISCaseClaimCancellation
        Public Property CCBApprovalId() As String
        Public Property ISCaseId() As String
        Public Property ISCaseClaimId() As String
        Public Property AuthorisedPersonId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
    End Class

    ''' <summary>
    ''' One claim record from a query reply. Read the Specified flags before trusting WeekEnding,
    ''' GSTExclusiveAmount, CreateDate or CancelDate; when a flag is False, the value is just the
    ''' type default (Date.MinValue or 0).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class ISCaseClaim
        Public Property CCBApprovalId() As String
        Public Property ISCaseId() As String
        Public Property ISCaseClaimId() As String
        Public Property ServiceProviderISCaseClaimReference() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property WeekEnding() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property WeekEndingSpecified() As Boolean
        Public Property ISPaymentType() As String
        Public Property ServiceProvision() As String
        Public Property HoursClaimed() As String
        ''' <summary>
        ''' HoursClaimed and HoursPaid are passed through as text, with no numeric parsing.
        ''' </summary>
        Public Property HoursPaid() As String
        Public Property GSTExclusiveAmount() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property GSTExclusiveAmountSpecified() As Boolean
        Public Property ISCaseClaimStatus() As String
        ''' <summary>
        ''' CreateDate and CancelDate have no DataType, so they keep the time of day that was sent,
        ''' whereas WeekEnding is date only.
        ''' </summary>
        Public Property CreateDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CreateDateSpecified() As Boolean
        Public Property CancelDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CancelDateSpecified() As Boolean
        ''' <summary>
        ''' Nested payments use the same wrapper rule as the reply lists: an absent ListOfPayments
        ''' leaves the property Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfPayments() As Payment()
    End Class

    ''' <summary>
    ''' Unlike ISCaseClaim, ApprovedPaymentAmount, CreateDate and CancelDate have no Specified
    ''' flags. An absent element therefore reads back as 0 or Date.MinValue and cannot be told apart
    ''' from a real value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class ISInnovationCaseClaim
        Public Property InnovationCaseId() As String
        Public Property InnovationCaseClaimId() As String
        Public Property CCBApprovalId() As String
        Public Property CaseType() As String
        Public Property CaseClaimStatus() As String
        Public Property PaymentType() As String
        Public Property ApprovedPaymentAmount() As Decimal
        Public Property CreateDate() As Date
        Public Property CancelDate() As Date
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfPayments() As Payment()
    End Class

    ''' <summary>
    ''' Payment line shared by both claim record types through their ListOfPayments arrays.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class Payment
        Public Property PaymentLineItemId() As String
        Public Property ClearingNumber() As String
        Public Property PayeeId() As String
        Public Property CCBApprovalId() As String
        Public Property EnrolmentId() As String
        Public Property AttendanceId() As String
        Public Property CaseId() As String
        Public Property CaseClaimId() As String
        ''' <summary>
        ''' DatePaid and ProcessingDate are date-only values, written only when their Specified flag
        ''' is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property DatePaid() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DatePaidSpecified() As Boolean
        Public Property FinancialYear() As String
        Public Property InvoiceNumber() As String
        Public Property OrganisationInvoiceNumber() As String
        Public Property PaymentType() As String
        Public Property RemittanceDescription() As String
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property ProcessingDate() As Date
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ProcessingDateSpecified() As Boolean
        Public Property GSTExclusiveAmount() As Decimal
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property GSTExclusiveAmountSpecified() As Boolean
        ''' <summary>
        ''' GSTInclusiveAmount has no Specified flag, unlike GSTExclusiveAmount. It is always
        ''' written, and reads as 0 when the element is missing.
        ''' </summary>
        Public Property GSTInclusiveAmount() As Decimal
        Public Property PaymentOrRefund() As String
        Public Property OffsetIndicator() As String
    End Class

    ''' <summary>
    ''' Completion arguments for an asynchronous QueryISCaseClaim call. The base class keeps the
    ''' error, the cancellation flag and the caller's state object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class QueryISCaseClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend restricts construction to this assembly. The results array is kept as passed, and
        ''' its first element is the reply.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As QueryISCaseClaim_Output
            Get
                ' Before returning, this throws if the call failed (a TargetInvocationException
                ' wrapping Error) or was cancelled (an InvalidOperationException). Handlers should
                ' check Error and Cancelled first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QueryISCaseClaim_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as QueryISCaseClaimCompletedEventArgs, typed for the innovative solutions query
    ''' reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class QueryISInnovativeSolutionsCaseClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As QueryISInnovativeSolutionsCaseClaim_Output
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QueryISInnovativeSolutionsCaseClaim_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as QueryISCaseClaimCompletedEventArgs, typed for the cancellation reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class CancelISCaseClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As CancelISCaseClaim_Output
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CancelISCaseClaim_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the completion state of a create call. A handler reads Error, Cancelled and UserState
    ''' from the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class CreateISCaseClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class

End Namespace
