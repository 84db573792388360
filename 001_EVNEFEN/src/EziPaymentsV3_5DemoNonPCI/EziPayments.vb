' Six completion-argument classes for asynchronous web-service calls, one per operation, each
' pairing the outcome of a finished call with that call's typed reply. Each holds the raw results
' array passed to its constructor, along with the error, cancellation flag and user state that go
' to the AsyncCompletedEventArgs base. Reading Result first checks that outcome and only then
' casts the first array element to the reply type of that operation. A handler should therefore
' check Error and Cancelled before touching Result, or be ready to catch what it throws.
Namespace EziPaymentsV3_5DemoNonPCI

    ''' <summary>
    ''' Completion arguments for the IsSystemLocked call, whose reply is an EziResponseOfstring.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.3752.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class IsSystemLockedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Untyped reply values kept exactly as handed to the constructor; only element 0 is ever
        ''' read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in the same assembly can build these arguments; the error,
        ''' cancellation flag and caller's state go to the base class unchanged.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                ' Throws a TargetInvocationException wrapping Error when the call failed, or an
                ' InvalidOperationException when it was cancelled, so a bad call never yields a
                ' value here.
                Me.RaiseExceptionIfNecessary()
                ' The cast throws InvalidCastException if element 0 holds another type; an empty
                ' array throws IndexOutOfRangeException, while a Nothing element comes back as
                ' Nothing.
                Return CType(Me.results(0), EziResponseOfstring)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern for the PaymentExchangeVersion call, also answered with an EziResponseOfstring.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.3752.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class PaymentExchangeVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfstring
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), EziResponseOfstring)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern for the ProcessRefund call; Result casts to EziResponseOfRefundPaymentTHgMB7oL.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.3752.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class ProcessRefundCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfRefundPaymentTHgMB7oL
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), EziResponseOfRefundPaymentTHgMB7oL)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern for the GetBPayCRN call; Result casts to EziResponseOfDataTHgMB7oL.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.3752.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class GetBPayCRNCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfDataTHgMB7oL
            Get
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), EziResponseOfDataTHgMB7oL)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern for the GetCustomerFees call, whose reply wraps an array of customer fees.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.3752.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class GetCustomerFeesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfArrayOfCustomerFeeTHgMB7oL
            Get
                ' As in the other classes, the error check runs before the cast, so a failed fee
                ' lookup surfaces as an exception rather than a Nothing reply.
                Me.RaiseExceptionIfNecessary()
                Return CType(Me.results(0), EziResponseOfArrayOfCustomerFeeTHgMB7oL)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern for the GetCustomerList call, whose reply wraps an array of customers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.3752.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class GetCustomerListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As EziResponseOfArrayOfCustomerTHgMB7oL
            Get
                Me.RaiseExceptionIfNecessary()
                ' Element 0 is cast to EziResponseOfArrayOfCustomerTHgMB7oL; any other element
                ' type makes the read throw.
                Return CType(Me.results(0), EziResponseOfArrayOfCustomerTHgMB7oL)
            End Get
        End Property
    End Class

End Namespace
