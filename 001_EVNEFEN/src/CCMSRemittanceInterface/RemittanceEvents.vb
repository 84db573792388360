' Completion arguments named by the delegates of the CCMS remittance interface (Reference.2.vb).
Option Strict Off
Option Explicit On

Namespace CCMSRemittanceInterface

    ''' <summary>
    ''' Completion arguments for an asynchronous QueryRemittance call. The constructor stores the
    ''' results array and passes the error and state to the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class QueryRemittanceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As QueryRemittance_Output
            Get
                ' This throws if the call failed or was cancelled, so check Error and Cancelled
                ' before reading Result; otherwise results(0) is the reply.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QueryRemittance_Output)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as QueryRemittanceCompletedEventArgs, typed for the QueryPayments reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class QueryPaymentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As QueryPayments_Output
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),QueryPayments_Output)
            End Get
        End Property
    End Class

End Namespace
