' Reply and record types of the EziDebit v3.5 PCI service (PCIService.vb) and the completion
' arguments its delegates (Reference.vb) name.
Option Strict Off
Option Explicit On

Namespace EziPaymentsV3_5Demo

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfstring
        Public Property Data() As String
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfNewCustomerXcXH3liW
        Public Property Data() As NewCustomer
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfAccountDetailsTHgMB7oL
        Public Property Data() As AccountDetails
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class EziResponseOfRealtimePaymentResponseTHgMB7oL
        Public Property Data() As RealtimePaymentResponse
        Public Property [Error]() As Integer
        Public Property ErrorMessage() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class NewCustomer
        Public Property CustomerRef() As String
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class AccountDetails
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://px.ezidebit.com.au/")>  _
    Public Class RealtimePaymentResponse
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class EditCustomerBankAccountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The exception, cancelled flag and user state go to the base class, which exposes
            ' them through its Error, Cancelled and UserState properties; results is kept only for
            ' Result to read.
            Me.results = results
        End Sub

        ''' <summary>
        ''' Result is meant to be read from a completion handler after Error and Cancelled have been
        ''' checked, because reading it on a failed or cancelled call throws.
        ''' </summary>
        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                ' If the call was cancelled this throws InvalidOperationException, and if it
                ' failed it throws TargetInvocationException wrapping Error; either way results is
                ' never reached, so a failed call does not come back as Nothing.
                Me.RaiseExceptionIfNecessary
                ' Only element 0 of results is read, which is where the call's return value sits;
                ' CType throws InvalidCastException if that element is of another type.
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the result of a credit card edit in the same reply type as the bank account edit, so
    ''' the same Data, Error and ErrorMessage checks apply to both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class EditCustomerCreditCardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary
                ' Same steps as the bank account edit: RaiseExceptionIfNecessary runs first, then
                ' element 0 is cast to the reply type.
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Adding a card debit returns the new customer reply, whose Data holds a NewCustomer and its
    ''' CustomerRef.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class AddCardDebitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfNewCustomerXcXH3liW
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 is cast to the NewCustomer reply, so a caller reads
                ' Result.Data.CustomerRef, but only after checking that Result.Data is not
                ' Nothing.
                Return CType(Me.results(0),EziResponseOfNewCustomerXcXH3liW)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Adding a bank debit returns the same NewCustomer reply type as adding a card debit, so one
    ''' handler body could read both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class AddBankDebitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfNewCustomerXcXH3liW
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfNewCustomerXcXH3liW)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A realtime credit card payment returns the realtime payment reply, the same type a token
    ''' payment returns.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class ProcessRealtimeCreditCardPaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfRealtimePaymentResponseTHgMB7oL
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfRealtimePaymentResponseTHgMB7oL)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The account details reply's Data is an AccountDetails, a type that declares no members of
    ''' its own here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class GetCustomerAccountDetailsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfAccountDetailsTHgMB7oL
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfAccountDetailsTHgMB7oL)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A token payment completes with the same reply type as a credit card payment, so both can
    ''' share reply-handling code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class ProcessRealtimeTokenPaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfRealtimePaymentResponseTHgMB7oL
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfRealtimePaymentResponseTHgMB7oL)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The test call returns a string reply, the same type as the two edit calls.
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
                ' As in every completion type in this namespace, failure or cancellation throws
                ' here before the cast on the next line.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),EziResponseOfstring)
            End Get
        End Property
    End Class

End Namespace
