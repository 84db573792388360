' The CCMS entitlement adjustment (CPOFR) interface: its client, request, reply and record types,
' and the completion arguments its delegates (Reference.vb) name.
Option Strict Off
Option Explicit On

Namespace CCMSCPOFRInterface

    ''' <summary>
    ''' Client for the entitlement adjustment service. Each public function turns its single request
    ''' object into a SOAP document-literal call through the inherited Invoke, then returns the
    ''' deserialized reply. A SOAP fault or a transport failure is thrown as an exception from
    ''' Invoke, not returned as a reply, so a caller that must carry on after a failed call has to
    ''' catch it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FaCSIAEntlAdjustCPOFR", [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class FaCSIAEntlAdjustCPOFR
        Inherits Microsoft.Web.Services3.WebServicesClientProtocol

        ''' <summary>
        ''' The endpoint comes from an application setting, so pointing at another server only needs
        ''' a settings change. A caller can still overwrite Url on an instance before calling, and
        ''' that instance then keeps its own address.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.KM5_CCMSCPOFRInterface_FaCSIAEntlAdjustCPOFR
        End Sub

        ''' <summary>
        ''' With the Bare parameter style, the QueryEntlAdjust_Input object itself is the SOAP body
        ''' element, with no wrapper named after the operation. The reply body is read as a
        ''' QueryEntlAdjust_Output element. The first attribute argument is sent as the SOAPAction
        ''' value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:QueryEntlAdjust", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function QueryEntlAdjust(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal QueryEntlAdjust_Input As QueryEntlAdjust_Input) As <System.Xml.Serialization.XmlElementAttribute("QueryEntlAdjust_Output", [Namespace]:="http://facsia.gov.au/interfaces")> QueryEntlAdjust_Output
            ' Invoke looks up this method's SOAP attributes by the name passed in, so the string
            ' must be changed along with the function name if either is renamed. The returned
            ' array has one slot per return value, and here that is only the reply.
            Dim results() As Object = Me.Invoke("QueryEntlAdjust", New Object() {QueryEntlAdjust_Input})
            ' With Option Strict Off this cast is checked at run time. A Nothing in the slot comes
            ' back as Nothing, so test the result before reading ReturnMessage or the list.
            Return CType(results(0),QueryEntlAdjust_Output)
        End Function

        ''' <summary>
        ''' Same bare document-literal shape as the query: the CreateEntlAdjust_Input object is the
        ''' whole request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:CreateEntlAdjust", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CreateEntlAdjust(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal CreateEntlAdjust_Input As CreateEntlAdjust_Input) As <System.Xml.Serialization.XmlElementAttribute("CreateEntlAdjust_Output", [Namespace]:="http://facsia.gov.au/interfaces")> CreateEntlAdjust_Output
            ' The string must match the function name for Invoke to find this method's attributes.
            Dim results() As Object = Me.Invoke("CreateEntlAdjust", New Object() {CreateEntlAdjust_Input})
            ' CreateEntlAdjust_Output declares no members, so a non-Nothing result only shows that
            ' the call came back without a fault. Anything the service places inside the reply
            ' element is skipped during deserialization.
            Return CType(results(0),CreateEntlAdjust_Output)
        End Function

        ''' <summary>
        ''' Cancellation uses the same bare document-literal form. Its reply carries only a
        ''' ReturnMessage.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("document/http://facsia.gov.au/interfaces:CancelEntlAdjust", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CancelEntlAdjust(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://facsia.gov.au/interfaces")> ByVal CancelEntlAdjust_Input As CancelEntlAdjust_Input) As <System.Xml.Serialization.XmlElementAttribute("CancelEntlAdjust_Output", [Namespace]:="http://facsia.gov.au/interfaces")> CancelEntlAdjust_Output
            ' The name string has to stay equal to the function name.
            Dim results() As Object = Me.Invoke("CancelEntlAdjust", New Object() {CancelEntlAdjust_Input})
            Return CType(results(0),CancelEntlAdjust_Output)
        End Function
    End Class

    ''' <summary>
    ''' AnonymousType maps this class to the inline type of the request element instead of a named
    ''' schema type. The namespace setting puts its child elements in the service namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryEntlAdjust_Input
        ''' <summary>
        ''' All three request types in this interface carry TransactionId and SourceSystemCode. A
        ''' string property left Nothing is simply left out of the request XML.
        ''' </summary>
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        Public Property CCBApprovalId() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class QueryEntlAdjust_Output
        Public Property TransactionId() As String
        Public Property ReturnMessage() As String
        ''' <summary>
        ''' The list arrives as a ListOfCPOFRs_Query wrapper element with one CPOFR child per
        ''' record, and IsNullable false stops null entries being written as nil elements. If the
        ''' wrapper is missing the property stays Nothing, so check it before looping.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property ListOfCPOFRs_Query() As CPOFR()
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CreateEntlAdjust_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        ''' <summary>
        ''' In this interface the authorising person sits on the create request itself, whereas a
        ''' cancellation carries it inside CPOFRCancellation.
        ''' </summary>
        Public Property AuthorisedPersonId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
        ''' <summary>
        ''' The record to create is serialized as a nested element. Leaving it Nothing omits the
        ''' element entirely.
        ''' </summary>
        Public Property NewCPOFR() As NewCPOFR
    End Class

    ''' <summary>
    ''' No members, so this type only marks that a reply element came back.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CreateEntlAdjust_Output
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CancelEntlAdjust_Input
        Public Property TransactionId() As String
        Public Property SourceSystemCode() As String
        ''' <summary>
        ''' The cancellation details are a nested element; leaving them Nothing sends the request
        ''' without them.
        ''' </summary>
        Public Property CPOFRCancellation() As CPOFRCancellation
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CancelEntlAdjust_Output
        Public Property ReturnMessage() As String
    End Class

    ''' <summary>
    ''' Without AnonymousType this maps to a named schema type, which the create request then uses
    ''' as a child element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class NewCPOFR
        Public Property CCBApprovalId() As String
        Public Property FaCSIAEnrolmentId() As String
        Public Property FaCSIAAttendanceId() As String
        Public Property SPCPOFRReference() As String
        ''' <summary>
        ''' Decimal is a value type, so this amount is always written, and an unset amount goes out
        ''' as 0 instead of being omitted. Decimal keeps exact cents, for example 12.35, where a
        ''' Double could round.
        ''' </summary>
        Public Property AmountNotPassedOn() As Decimal
        Public Property ReasonForAdjustment() As String
    End Class

    ''' <summary>
    ''' Unlike the create call, the authorising person for a cancellation travels inside this record
    ''' and not on the request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CPOFRCancellation
        Public Property CCBApprovalId() As String
        Public Property FaCSIAAttendanceId() As String
        Public Property FaCSIAEntitlementAdjustmentId() As String
        Public Property AuthorisedPersonId() As String
        Public Property AuthorisedPersonFirstName() As String
        Public Property AuthorisedPersonLastName() As String
    End Class

    ''' <summary>
    ''' One record in the query reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://facsia.gov.au/interfaces")>  _
    Public Class CPOFR
        Public Property EntitlementAdjustmentId() As String
        Public Property CCBApprovalId() As String
        Public Property FaCSIAEnrolmentId() As String
        Public Property FaCSIAAttendanceId() As String
        Public Property ServiceProviderCPOFRReference() As String
        ''' <summary>
        ''' The date data type reads and writes only the date part, so the time is always midnight
        ''' after reading. There is no Specified flag, so a record without this element keeps Date's
        ''' default value of 1 January of year 1.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property WeekEnding() As Date
        Public Property ReasonForAdjustment() As String
        ''' <summary>
        ''' Same date-only handling and default as WeekEnding.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
        Public Property AdjustmentIncurredDate() As Date
        ''' <summary>
        ''' These three amounts read as 0 when their elements are missing, so an absent amount
        ''' cannot be told apart from a real zero.
        ''' </summary>
        Public Property AmountNotPassedOn() As Decimal
        Public Property CCBAdjustmentAmount() As Decimal
        Public Property CCRAdjustmentAmount() As Decimal
        ''' <summary>
        ''' The status fields are plain text with no enumeration, so any value the service sends is
        ''' kept as is.
        ''' </summary>
        Public Property CPOFRStatus() As String
        Public Property CPOFRCLKInterfaceStatus() As String
        Public Property CPOFRCCBAdjustmentPaymentStatus() As String
        Public Property CPOFRCCRAdjustmentPaymentStatus() As String
        ''' <summary>
        ''' The create and cancel authoriser sets are separate fields, so one record can report both
        ''' people.
        ''' </summary>
        Public Property CreateAuthorisedPersonId() As String
        Public Property CreateAuthorisedPersonFirstName() As String
        Public Property CreateAuthorisedPersonLastName() As String
        Public Property CancelAuthorisedPersonId() As String
        Public Property CancelAuthorisedPersonFirstName() As String
        Public Property CancelAuthorisedPersonLastName() As String
    End Class

    ''' <summary>
    ''' Passes the outcome of an asynchronous query to its handler: the reply array, plus the error,
    ''' cancellation flag and user state held by the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class QueryEntlAdjustCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Slot 0 holds the reply object as received.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly can create these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As QueryEntlAdjust_Output
            Get
                ' If the call failed, this throws a TargetInvocationException wrapping Error; if
                ' it was cancelled, it throws an InvalidOperationException. A handler should
                ' therefore check Error and Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QueryEntlAdjust_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern for the cancel call; its Result carries only a ReturnMessage.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class CancelEntlAdjustCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As CancelEntlAdjust_Output
            Get
                ' Throws instead of returning when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CancelEntlAdjust_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern for the create call. Its Result has no members, so it only confirms that a
    ''' reply arrived.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class CreateEntlAdjustCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As CreateEntlAdjust_Output
            Get
                ' Throws instead of returning when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CreateEntlAdjust_Output)
            End Get
        End Property
    End Class

End Namespace
