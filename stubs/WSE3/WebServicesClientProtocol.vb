' Stand-in for Microsoft Web Services Enhancements 3.0 (Microsoft.Web.Services3), which cannot be had
' here: the SOAP client base class the program's CCMS proxies derive from. It is the framework's
' SoapHttpClientProtocol plus the client credential and policy that WSE adds: when the policy holds a
' UsernameOverTransportAssertion and the credential is a UsernameToken, every request carries a
' WS-Security header with that token.
Imports System.Xml
Imports System.Web.Services.Protocols
Imports Microsoft.Web.Services3.Design
Imports Microsoft.Web.Services3.Security.Tokens

Namespace Microsoft.Web.Services3

    Public Class WebServicesClientProtocol
        Inherits SoapHttpClientProtocol

        Private credential As SecurityToken
        Private currentPolicy As Policy

        ''' <summary>Whether requests are sent as MTOM; this stand-in always sends plain text XML.</summary>
        Public Property RequireMtom As Boolean

        Public Sub SetClientCredential(Of TSecurityToken As SecurityToken)(ByVal token As TSecurityToken)
            credential = token
        End Sub

        Public Sub SetPolicy(ByVal policy As Policy)
            currentPolicy = policy
        End Sub

        ''' <summary>
        ''' Only a UsernameOverTransportAssertion combined with a UsernameToken credential changes
        ''' the message in this stub. Any other assertion or token is ignored, and the request goes
        ''' out with no WS-Security header, whereas WSE would apply the policy it was given.
        ''' </summary>
        Protected Overrides Function GetWriterForMessage(ByVal message As SoapClientMessage, ByVal bufferSize As Integer) As XmlWriter
            Dim writer = MyBase.GetWriterForMessage(message, bufferSize)
            Dim token = TryCast(credential, UsernameToken)
            If token Is Nothing OrElse currentPolicy Is Nothing OrElse
               Not currentPolicy.Assertions.OfType(Of UsernameOverTransportAssertion)().Any() Then Return writer
            Return New SecurityHeaderWriter(writer, token)
        End Function

        ''' <summary>Passes the envelope through and writes the Security header just before the Body.</summary>
        Private Class SecurityHeaderWriter
            Inherits XmlWriter

            Private ReadOnly inner As XmlWriter
            Private ReadOnly token As UsernameToken
            Private written As Boolean

            Public Sub New(inner As XmlWriter, token As UsernameToken)
                Me.inner = inner
                Me.token = token
            End Sub

            ''' <summary>
            ''' This works for both SOAP 1.1 and SOAP 1.2 envelope namespaces. If the envelope opens
            ''' its own Header, Security is written as that Header's first child. If it goes
            ''' straight to Body, a Header holding only Security is opened and closed just before
            ''' it. The written flag limits this to one header per message.
            ''' </summary>
            Public Overrides Sub WriteStartElement(prefix As String, localName As String, ns As String)
                Dim isEnvelopePart = ns = "http://schemas.xmlsoap.org/soap/envelope/" OrElse ns = "http://www.w3.org/2003/05/soap-envelope"
                If isEnvelopePart AndAlso Not written AndAlso localName = "Header" Then
                    written = True
                    inner.WriteStartElement(prefix, localName, ns)
                    token.WriteSecurityHeader(inner)
                    Return
                End If
                If isEnvelopePart AndAlso Not written AndAlso localName = "Body" Then
                    written = True
                    inner.WriteStartElement(prefix, "Header", ns)
                    token.WriteSecurityHeader(inner)
                    inner.WriteEndElement()
                End If
                inner.WriteStartElement(prefix, localName, ns)
            End Sub

            Public Overrides ReadOnly Property WriteState As WriteState
                Get
                    Return inner.WriteState
                End Get
            End Property
            Public Overrides Sub WriteStartDocument()
                inner.WriteStartDocument()
            End Sub
            Public Overrides Sub WriteStartDocument(standalone As Boolean)
                inner.WriteStartDocument(standalone)
            End Sub
            Public Overrides Sub WriteEndDocument()
                inner.WriteEndDocument()
            End Sub
            Public Overrides Sub WriteDocType(name As String, pubid As String, sysid As String, subset As String)
                inner.WriteDocType(name, pubid, sysid, subset)
            End Sub
            Public Overrides Sub WriteEndElement()
                inner.WriteEndElement()
            End Sub
            Public Overrides Sub WriteFullEndElement()
                inner.WriteFullEndElement()
            End Sub
            Public Overrides Sub WriteStartAttribute(prefix As String, localName As String, ns As String)
                inner.WriteStartAttribute(prefix, localName, ns)
            End Sub
            Public Overrides Sub WriteEndAttribute()
                inner.WriteEndAttribute()
            End Sub
            Public Overrides Sub WriteCData(text As String)
                inner.WriteCData(text)
            End Sub
            Public Overrides Sub WriteComment(text As String)
                inner.WriteComment(text)
            End Sub
            Public Overrides Sub WriteProcessingInstruction(name As String, text As String)
                inner.WriteProcessingInstruction(name, text)
            End Sub
            Public Overrides Sub WriteEntityRef(name As String)
                inner.WriteEntityRef(name)
            End Sub
            Public Overrides Sub WriteCharEntity(ch As Char)
                inner.WriteCharEntity(ch)
            End Sub
            Public Overrides Sub WriteWhitespace(ws As String)
                inner.WriteWhitespace(ws)
            End Sub
            Public Overrides Sub WriteString(text As String)
                inner.WriteString(text)
            End Sub
            Public Overrides Sub WriteSurrogateCharEntity(lowChar As Char, highChar As Char)
                inner.WriteSurrogateCharEntity(lowChar, highChar)
            End Sub
            Public Overrides Sub WriteChars(buffer() As Char, index As Integer, count As Integer)
                inner.WriteChars(buffer, index, count)
            End Sub
            Public Overrides Sub WriteRaw(buffer() As Char, index As Integer, count As Integer)
                inner.WriteRaw(buffer, index, count)
            End Sub
            Public Overrides Sub WriteRaw(data As String)
                inner.WriteRaw(data)
            End Sub
            Public Overrides Sub WriteBase64(buffer() As Byte, index As Integer, count As Integer)
                inner.WriteBase64(buffer, index, count)
            End Sub
            Public Overrides Sub Close()
                inner.Close()
            End Sub
            Public Overrides Sub Flush()
                inner.Flush()
            End Sub
            Public Overrides Function LookupPrefix(ns As String) As String
                Return inner.LookupPrefix(ns)
            End Function
            Protected Overrides Sub Dispose(disposing As Boolean)
                If disposing Then inner.Dispose()
                MyBase.Dispose(disposing)
            End Sub
        End Class
    End Class

End Namespace
