' Completion arguments named by the delegates of the CCMS IS case interface (Reference.vb).
Option Strict Off
Option Explicit On

Namespace CCMSISSCaseInterface

    ''' <summary>
    ''' Completion arguments for QueryISCases. The constructor hands the error, cancellation flag
    ''' and user state to the base class and keeps the raw results array privately.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class QueryISCasesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class

    ''' <summary>
    ''' Same construction as QueryISCasesCompletedEventArgs; handlers read Error, Cancelled and
    ''' UserState from the base class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1064.2")>  _
    Public Class QueryISInnovativeSolutionsCaseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class

End Namespace
