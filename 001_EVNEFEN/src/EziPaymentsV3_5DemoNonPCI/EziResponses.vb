' Reply and record types of the EziDebit v3.5 non-PCI service (NonPCIService.vb) and the completion
' arguments its delegates (Reference.vb) name that EziPayments.vb does not hold.
Option Strict Off
Option Explicit On

Namespace EziPaymentsV3_5DemoNonPCI

    ''' <summary>
    ''' Reply envelope whose payload is a single string. The XmlType namespace puts the Data, Error
    ''' and ErrorMessage child elements in the service's namespace. The serializer fills these
    ''' properties only when the reply's elements carry that same namespace. Elements in any other
    ''' namespace are skipped, and the properties keep their defaults.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfstring
        ''' <summary>
        ''' Nothing when the reply has no Data element, because XmlSerializer leaves an absent
        ''' element at the property's default rather than supplying an empty string.
        ''' </summary>
        Public Property Data() As String
        ''' <summary>
        ''' Bracketed because Error is a Visual Basic keyword; the brackets are not part of the
        ''' name, so it still maps to an element called Error. As an Integer it reads as 0 when the
        ''' element is absent, which looks the same as an explicit 0.
        ''' </summary>
        Public Property [Error]() As Integer
        ''' <summary>
        ''' Filled separately from Error; nothing in this class ties the two together, so a caller
        ''' reading one reads the other as well.
        ''' </summary>
        Public Property ErrorMessage() As String
    End Class

    ''' <summary>
    ''' Same three-member envelope as EziResponseOfstring, with Data read as a nested NewCustomer
    ''' element; every envelope in this file repeats that shape, so a change to how errors are
    ''' carried has to be made in each of them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfNewCustomerXcXH3liW
        ''' <summary>
        ''' Built only when the reply holds a Data element; its one member, CustomerRef, is then
        ''' read from the child element of that name.
        ''' </summary>
        Public Property Data() As NewCustomer
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    ''' <summary>
    ''' Envelope whose Data is a CustomerDetails element; as with the others, the class name is also
    ''' the XML type name, since XmlType here sets only the namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfCustomerDetailsTHgMB7oL
        Public Property Data() As CustomerDetails
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    ''' <summary>
    ''' Envelope for a single PaymentDetail; a malformed PaymentAmount inside Data makes the whole
    ''' reply fail to deserialize, not just that one property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfPaymentDetailTHgMB7oL
        Public Property Data() As PaymentDetail
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    ''' <summary>
    ''' Envelope for a PaymentDetailPlusNextPaymentInfo payload, laid out like the single-object
    ''' envelopes above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfPaymentDetailPlusNextPaymentInfoTHgMB7oL
        Public Property Data() As PaymentDetailPlusNextPaymentInfo
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    ''' <summary>
    ''' Array envelope: Data is a wrapper element whose children are item elements, named after the
    ''' item type by default, and each one becomes one Payment. An empty wrapper yields a
    ''' zero-length array, while a missing wrapper leaves Data as Nothing, so callers must handle
    ''' both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfArrayOfPaymentTHgMB7oL
        ''' <summary>
        ''' With IsNullable false, items are never written as xsi:nil; a Nothing entry in the array
        ''' is left out when serializing, so a round trip can shorten the array.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property Data() As Payment()
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    ''' <summary>
    ''' Array envelope of ScheduledPayment items, with the same wrapper and item rules as the
    ''' Payment array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfArrayOfScheduledPaymentTHgMB7oL
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property Data() As ScheduledPayment()
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    ''' <summary>
    ''' Array envelope of CustomerFee items; the array keeps the order of the item elements in the
    ''' reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfArrayOfCustomerFeeTHgMB7oL
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property Data() As CustomerFee()
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    ''' <summary>
    ''' Array envelope of Customer items, read the same way as the other arrays.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfArrayOfCustomerTHgMB7oL
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property Data() As Customer()
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    ''' <summary>
    ''' Single-object envelope whose Data is a RefundPayment element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfRefundPaymentTHgMB7oL
        Public Property Data() As RefundPayment
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    ''' <summary>
    ''' Single-object envelope whose Data is read as the Data class; the property and its type share
    ''' a name, and Visual Basic resolves the one in the As clause as the type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfDataTHgMB7oL
        Public Property Data() As Data
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    ''' <summary>
    ''' Payload of the NewCustomer envelope, holding only the customer reference string the reply
    ''' carries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class NewCustomer
        Public Property CustomerRef() As String
    End Class

    ''' <summary>
    ''' Payload of the CustomerDetails envelope; only EzidebitCustomerID is mapped, so any other
    ''' child elements in the reply are ignored.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class CustomerDetails
        Public Property EzidebitCustomerID() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class PaymentDetail
        Public Property PaymentReference() As String
        ''' <summary>
        ''' Decimal keeps the amount exact; the element text must parse as an XML decimal, and an
        ''' absent element leaves 0.
        ''' </summary>
        Public Property PaymentAmount() As Decimal
        ''' <summary>
        ''' Kept as the raw string from the reply; no set of allowed values is enforced here.
        ''' </summary>
        Public Property PaymentStatus() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class PaymentDetailPlusNextPaymentInfo
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class Payment
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class ScheduledPayment
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class CustomerFee
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class Customer
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class RefundPayment
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class Data
    End Class

    ''' <summary>
    ''' Carries the outcome of one asynchronous call whose reply is a NewCustomer envelope. The base
    ''' class holds the error, the cancellation flag and the caller's state, and this subclass adds
    ''' the typed reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class AddCustomerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Values produced by the call, kept as given; Result reads only element 0, which is the
        ''' reply itself.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so code outside the assembly cannot create these; the three outcome values go to
        ''' the base before the array is stored.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfNewCustomerXcXH3liW
            Get
                ' Must run before the cast. If the call failed, it throws a
                ' TargetInvocationException wrapping the error, and if the call was cancelled, an
                ' InvalidOperationException. Handlers therefore check Error and Cancelled before
                ' touching Result.
                Me.RaiseExceptionIfNecessary
                ' CType from Object succeeds only when element 0 is this envelope or Nothing; any
                ' other object raises InvalidCastException, and Nothing passes through as a
                ' Nothing reply.
                Return CType(Me.results(0),EziResponseOfNewCustomerXcXH3liW)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments whose reply is the string envelope; apart from the Result type, each
    ''' class below repeats the pattern of AddCustomerCompletedEventArgs exactly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class EditCustomerDetailsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary
                ' Every args class here that returns EziResponseOfstring shares this cast, so a
                ' change to that envelope reaches all of them at once.
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-envelope result. A failure reported inside the envelope's Error and ErrorMessage does
    ''' not set the base class's Error, so RaiseExceptionIfNecessary lets it through as an ordinary
    ''' result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class ChangeCustomerStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments whose Result is the CustomerDetails envelope.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class GetCustomerDetailsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfCustomerDetailsTHgMB7oL
            Get
                Me.RaiseExceptionIfNecessary
                ' The envelope's own Data may still be Nothing even when this cast succeeds.
                Return CType(Me.results(0),EziResponseOfCustomerDetailsTHgMB7oL)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-envelope result, built the same way as the other string-returning classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class AddPaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-envelope result; its shape is identical to AddPaymentCompletedEventArgs, so the two
    ''' are told apart only by type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class AddPaymentUniqueCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same string-envelope pattern; the reply's Data is text whatever the call reports.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class DeletePaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments whose Result wraps a ScheduledPayment array, which may be empty or
    ''' Nothing as the array envelopes allow.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class GetScheduledPaymentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfArrayOfScheduledPaymentTHgMB7oL
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfArrayOfScheduledPaymentTHgMB7oL)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class GetPaymentStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                ' Reading Result more than once repeats the exception check and the cast each
                ' time; the value is not cached.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments whose Result is the single PaymentDetail envelope.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class GetPaymentDetailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfPaymentDetailTHgMB7oL
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfPaymentDetailTHgMB7oL)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for the envelope of PaymentDetailPlusNextPaymentInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class GetPaymentDetailPlusNextPaymentInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfPaymentDetailPlusNextPaymentInfoTHgMB7oL
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfPaymentDetailPlusNextPaymentInfoTHgMB7oL)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments whose Result wraps a Payment array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class GetPaymentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfArrayOfPaymentTHgMB7oL
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfArrayOfPaymentTHgMB7oL)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-envelope result; from here to the end of the file, every class returns the string
    ''' envelope.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class ChangeScheduledAmountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class CreateScheduleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class ClearScheduleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class ChangeScheduledDateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' String-envelope result; as with the rest, Result throws instead of returning when the call
    ''' was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class TestFunctionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Result is a string envelope, so any answer the service gives arrives as text in Data rather
    ''' than as a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class IsBsbValidCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary
                ' Same guarded cast as in every class above: the exception check first, then
                ' element 0.
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

End Namespace
