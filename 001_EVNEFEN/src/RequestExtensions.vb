' Adds a bearer-token Authorization header to an HttpClient's default request headers.
Imports System.Net.Http

Public Module RequestExtensions

    Public Sub AddAuthorizationHeader(ByVal httpClient As HttpClient, ByVal token As String)
        ' Default headers go out with every later request sent through this client.
        httpClient.DefaultRequestHeaders.Add("Authorization", $"Bearer {token}")
    End Sub

End Module
