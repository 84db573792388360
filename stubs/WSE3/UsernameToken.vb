' Stand-in for Microsoft Web Services Enhancements 3.0 (Microsoft.Web.Services3.Security.Tokens): the
' user name token a client sets with SetClientCredential, written as a WS-Security UsernameToken.
Imports System.Xml
Imports System.Security.Cryptography

Namespace Microsoft.Web.Services3.Security.Tokens

    Public Enum PasswordOption
        SendNone
        SendHashed
        SendPlainText
    End Enum

    Public MustInherit Class SecurityToken
    End Class

    Public Class UsernameToken
        Inherits SecurityToken

        Private Const WsseNs As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-secext-1.0.xsd"
        Private Const WsuNs As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-utility-1.0.xsd"
        Private Const ProfileNs As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-username-token-profile-1.0"

        Public ReadOnly Property Username As String
        Public ReadOnly Property Password As String
        Public ReadOnly Property PasswordOption As PasswordOption

        Public Sub New(ByVal username As String, ByVal password As String, ByVal passwordOption As PasswordOption)
            Me.Username = username
            Me.Password = password
            Me.PasswordOption = passwordOption
        End Sub

        ''' <summary>Writes the wsse:Security header element holding this token.</summary>
        Friend Sub WriteSecurityHeader(ByVal w As XmlWriter)
            ' The nonce and Created time are made anew on each call rather than held by the token,
            ' so each written header differs; this stub has no Nonce or Created properties, unlike
            ' WSE's UsernameToken.
            Dim created = Date.UtcNow.ToString("yyyy-MM-ddTHH:mm:ssZ")
            Dim nonce(15) As Byte
            Using rng = RandomNumberGenerator.Create()
                rng.GetBytes(nonce)
            End Using
            w.WriteStartElement("wsse", "Security", WsseNs)
            w.WriteAttributeString("soap", "mustUnderstand", "http://schemas.xmlsoap.org/soap/envelope/", "1")
            w.WriteStartElement("wsse", "UsernameToken", WsseNs)
            w.WriteElementString("wsse", "Username", WsseNs, Username)
            If PasswordOption <> PasswordOption.SendNone Then
                w.WriteStartElement("wsse", "Password", WsseNs)
                If PasswordOption = PasswordOption.SendHashed Then
                    w.WriteAttributeString("Type", ProfileNs & "#PasswordDigest")
                    Using sha = SHA1.Create()
                        Dim data = nonce.Concat(Text.Encoding.UTF8.GetBytes(created & Password)).ToArray()
                        w.WriteString(Convert.ToBase64String(sha.ComputeHash(data)))
                    End Using
                Else
                    w.WriteAttributeString("Type", ProfileNs & "#PasswordText")
                    w.WriteString(Password)
                End If
                w.WriteEndElement()
            End If
            w.WriteElementString("wsse", "Nonce", WsseNs, Convert.ToBase64String(nonce))
            w.WriteElementString("wsu", "Created", WsuNs, created)
            w.WriteEndElement()
            w.WriteEndElement()
        End Sub
    End Class

End Namespace
