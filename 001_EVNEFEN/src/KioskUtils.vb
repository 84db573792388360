Imports System.Security.Cryptography
Imports System.Text
Imports Newtonsoft.Json

Public NotInheritable Class KioskUtils

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The SHA-256 (lower-case hex) of the table written as JSON, sent with an upload so the
    ''' server can tell the bookings arrived whole.
    ''' </summary>
    Public Shared Function GenerateHash(table As DataTable) As String
        Using sha As SHA256 = SHA256.Create()
            Dim hash = sha.ComputeHash(Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(table)))
            Return String.Concat(hash.Select(Function(b) b.ToString("x2")))
        End Using
    End Function

End Class
