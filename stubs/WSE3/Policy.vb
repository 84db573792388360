' Stand-in for Microsoft Web Services Enhancements 3.0 (Microsoft.Web.Services3.Design): the policy a
' client sets with SetPolicy and the assertions it holds. WebServicesClientProtocol reads them.
Imports System.Collections.ObjectModel

Namespace Microsoft.Web.Services3.Design

    Public MustInherit Class PolicyAssertion
    End Class

    Public MustInherit Class SecurityPolicyAssertion
        Inherits PolicyAssertion
    End Class

    ''' <summary>The client sends a UsernameToken in the message and leaves its protection to the transport (HTTPS).</summary>
    Public Class UsernameOverTransportAssertion
        Inherits SecurityPolicyAssertion
    End Class

    Public Class Policy

        Public ReadOnly Property Assertions As New Collection(Of PolicyAssertion)

        Public Sub New()
        End Sub

        Public Sub New(ByVal assertions() As PolicyAssertion)
            For Each a In assertions
                Me.Assertions.Add(a)
            Next
        End Sub
    End Class

End Namespace
