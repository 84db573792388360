Imports System.IO
Imports System.Net.Http

Public NotInheritable Class HttpUtils

    Private Sub New()
    End Sub

    Private Shared ReadOnly client As New HttpClient()

    ''' <summary>
    ''' Downloads the image at the address into memory and gives it as a stream at position 0.
    ''' </summary>
    Public Shared Async Function LoadImageStream(url As String) As Task(Of Stream)
        Dim bytes As Byte() = Await client.GetByteArrayAsync(url)
        Return New MemoryStream(bytes)
    End Function

End Class
