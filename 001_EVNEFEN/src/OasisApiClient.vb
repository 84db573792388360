' Wraps a remote HTTP API whose base address comes from application settings; each public method
' joins that base with an action query string, sends one request on a new HttpClient and turns the
' status code into a result or an exception. GET calls put the centre key from
' clsCentreDetails.OasisDigitalKey in the URL. The DataTable upload and sync calls put that key in
' the JSON body. The JObject variants send the caller's payload unchanged. POST bodies are
' streamed as JSON through PushStreamContent, and POST methods hand back the raw response text for
' the caller to interpret.
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO

Public Class OasisApiClient
    ''' <summary>
    ''' The getter reads the setting on every access, so a runtime change to the setting is used by
    ''' the next call.
    ''' </summary>
    Private Shared ReadOnly Property API_BASE_URL As String
        Get
            Return My.Settings.KM_OasisApiUrl
        End Get
    End Property
    ''' <summary>
    ''' In the two templates that take values, {0} is the centre key and {1} the week number. The
    ''' URL is built in two Format passes: first base plus template, then the placeholders. For
    ''' example, a base B and week "12" give B followed by
    ''' "?x=getAttendanceWeeklyForKM&amp;key=&lt;key&gt;&amp;weekno=12".
    ''' </summary>
    Private Const API_FETCH_WEEKLY_ATTENDANCE As String = "?x=getAttendanceWeeklyForKM&key={0}&weekno={1}"
    ''' <summary>
    ''' The upload and sync actions carry no placeholders because the key travels in the JSON body;
    ''' the V3 forms are used by the JObject-based methods.
    ''' </summary>
    Private Const API_UPLOAD_NEXT_WEEK_ATTENDANCE As String = "?x=ExportNextWeekBookingsIntoOasis"
    Private Const API_UPLOAD_NEXT_WEEK_ATTENDANCE_V3 As String = "?x=ExportNextWeekBookingsIntoOasisV3"
    Private Const API_SYNC_CURRENT_WEEK_ATTENDANCE As String = "?x=SynchBookingsInOasisFromKindyManager"
    Private Const API_SYNC_CURRENT_WEEK_ATTENDANCE_V3 As String = "?x=SynchBookingsInOasisFromKindyManagerV3"
    Private Const API_CLEAR_SAMPLE_DATA As String = "?x=ResetCentreData&key={0}"


    ''' <summary>
    ''' Returns True only for 200 OK. Every other status, including 204, yields False, while
    ''' connection failures surface as exceptions from GetAsync.
    ''' </summary>
    Public Async Function ClearSampleData() As Threading.Tasks.Task(Of Boolean)
        Dim ApiKey = clsCentreDetails.OasisDigitalKey
        Dim ApiUrl = String.Format(String.Format("{0}{1}", API_BASE_URL, API_CLEAR_SAMPLE_DATA), ApiKey)

        Using Httpclient = New HttpClient()
        Using Response = Await Httpclient.GetAsync(ApiUrl)

        If Response.StatusCode = Net.HttpStatusCode.OK Then
            Return True
        Else
            Return False
        End If
        End Using
        End Using
    End Function

    ''' <summary>
    ''' An empty or Nothing week number is rejected before any request is made; otherwise the value
    ''' is inserted into the URL as given.
    ''' </summary>
    Public Async Function FetchWeeklyAttendance(ByVal weekNumber As String) As Threading.Tasks.Task(Of JArray)
        If String.IsNullOrEmpty(weekNumber) Then
            Throw New ArgumentNullException("weekNumber")
        End If

        Dim ApiKey = clsCentreDetails.OasisDigitalKey
        Dim ApiUrl = String.Format(String.Format("{0}{1}", API_BASE_URL, API_FETCH_WEEKLY_ATTENDANCE), ApiKey, weekNumber)

        Using Httpclient = New HttpClient()
        Using Response = Await Httpclient.GetAsync(ApiUrl)

        ' 204 maps to an empty array so callers can loop over the result without a null check.
        If Response.StatusCode = Net.HttpStatusCode.NoContent Then
            Return New JArray
        ElseIf Response.StatusCode = Net.HttpStatusCode.OK Then
            Dim responseBody As String
            ' Reading and parsing share one Try, so a read failure or a body that is not a JSON
            ' array (an object, say) is rethrown as one exception with the original kept as
            ' InnerException.
            Try
                Using str As New StreamReader(Await Response.Content.ReadAsStreamAsync())
                    responseBody = Await str.ReadToEndAsync()
                    Return JArray.Parse(responseBody)
                End Using
            Catch ex As Exception
                Throw New Exception("Occurs an error to parse the selected week. The response is not well formatted or invalid.", ex)
            End Try
        Else
            ' Any status other than 200 or 204 lands here, with the status code in the message.
            Throw New Exception(String.Format("Occurs an error to parse the selected week. The response is not well formatted or invalid. Status Code: {0}", Response.StatusCode))
        End If
        End Using
        End Using
    End Function

    ''' <summary>
    ''' A Nothing table or a table with zero rows is rejected before contacting the server. The body
    ''' is {"key": ..., "bookings": ...}, where JToken.FromObject turns the DataTable into an array
    ''' of row objects through Json.NET's DataTable conversion.
    ''' </summary>
    Public Async Function UploadNextWeekAttendance(ByVal bookings As DataTable) As Threading.Tasks.Task(Of String)
        If bookings Is Nothing OrElse bookings.Rows.Count = 0 Then
            Throw New ArgumentNullException("bookings")
        End If

        Dim ApiUrl = String.Format("{0}{1}", API_BASE_URL, API_UPLOAD_NEXT_WEEK_ATTENDANCE)
        Using Httpclient As New HttpClient()
        ' PushStreamContent runs this lambda while PostAsync sends the body, so serialisation
        ' happens during the request. Disposing the StreamWriter closes the stream, which is what
        ' tells PushStreamContent the body is complete.
        Using Content As New PushStreamContent(Sub(stream, httpContext, transportContext)
                                                 Dim serializer As New JsonSerializer()

                                                 Using sw As New StreamWriter(stream)
                                                     ' The key is read here, at send time, not when the
                                                     ' method starts.
                                                     Dim rootToken As Dictionary(Of String, JToken) = New Dictionary(Of String, JToken) From {
                                                        {"key", JToken.FromObject(clsCentreDetails.OasisDigitalKey)},
                                                        {"bookings", JToken.FromObject(bookings)}
                                                     }

                                                     serializer.Serialize(sw, rootToken)
                                                 End Using
                                             End Sub)
        ' Set before PostAsync so the server receives the body labelled as JSON.
        Content.Headers.ContentType = New MediaTypeHeaderValue("application/json")

        Dim Response As HttpResponseMessage
        Response = Await Httpclient.PostAsync(ApiUrl, Content)
        Using Response

        ' Only 200 counts as success; for example, 201 or 204 also throw, with the server's reason
        ' phrase in the message.
        If Response.StatusCode <> Net.HttpStatusCode.OK Then
            Throw New Exception("Bad content " & Response.ReasonPhrase)
        End If

        Dim ResponseContent = Response.Content

        Dim ResponseBody As String
        ResponseBody = Await ResponseContent.ReadAsStringAsync()

        Return ResponseBody
        End Using
        End Using
        End Using

    End Function
    ''' <summary>
    ''' Sends the caller's JObject as-is to the V3 upload action. No check is made on the payload
    ''' before sending, and no key is added, so the payload must already hold whatever the server
    ''' expects.
    ''' </summary>
    Public Async Function UploadNextWeekAttendanceV2(ByVal bookingsPayload As JObject) As Threading.Tasks.Task(Of String)
        Dim ApiUrl = String.Format("{0}{1}", API_BASE_URL, API_UPLOAD_NEXT_WEEK_ATTENDANCE_V3)
        Using Httpclient As New HttpClient()
        Using Content As New PushStreamContent(Sub(stream, httpContext, transportContext)
                                                 Dim serializer As New JsonSerializer()

                                                 Using sw As New StreamWriter(stream)
                                                     serializer.Serialize(sw, bookingsPayload)
                                                 End Using
                                             End Sub)
        Content.Headers.ContentType = New MediaTypeHeaderValue("application/json")

        Dim Response As HttpResponseMessage
        Response = Await Httpclient.PostAsync(ApiUrl, Content)
        Using Response

        If Response.StatusCode <> Net.HttpStatusCode.OK Then
            Throw New Exception("Bad content " & Response.ReasonPhrase)
        End If

        Dim ResponseContent = Response.Content

        Dim ResponseBody As String
        ResponseBody = Await ResponseContent.ReadAsStringAsync()

        Return ResponseBody
        End Using
        End Using
        End Using

    End Function

    ''' <summary>
    ''' Same streaming, status check and text return as the V2 upload, but against the V3 sync
    ''' action.
    ''' </summary>
    Public Async Function SyncCurrentWeekAttendanceV2(ByVal bookingsPayload As JObject) As Threading.Tasks.Task(Of String)
        Dim ApiUrl = String.Format("{0}{1}", API_BASE_URL, API_SYNC_CURRENT_WEEK_ATTENDANCE_V3)
        Using Httpclient As New HttpClient()
        Using Content As New PushStreamContent(Sub(stream, httpContext, transportContext)
                                                 Dim serializer As New JsonSerializer()

                                                 Using sw As New StreamWriter(stream)
                                                     serializer.Serialize(sw, bookingsPayload)
                                                 End Using
                                             End Sub)
        Content.Headers.ContentType = New MediaTypeHeaderValue("application/json")

        Dim Response As HttpResponseMessage
        Response = Await Httpclient.PostAsync(ApiUrl, Content)
        Using Response

        If Response.StatusCode <> Net.HttpStatusCode.OK Then
            Throw New Exception("Bad content " & Response.ReasonPhrase)
        End If

        Dim ResponseContent = Response.Content

        Dim ResponseBody As String
        ResponseBody = Await ResponseContent.ReadAsStringAsync()

        Return ResponseBody
        End Using
        End Using
        End Using
    End Function


    ''' <summary>
    ''' Mirrors UploadNextWeekAttendance step for step, including the empty-table rejection and the
    ''' key-plus-bookings body, but posts to the sync action.
    ''' </summary>
    Public Async Function SyncCurrentWeekAttendance(ByVal bookings As DataTable) As Threading.Tasks.Task(Of String)
        If bookings Is Nothing OrElse bookings.Rows.Count = 0 Then
            Throw New ArgumentNullException("bookings")
        End If

        Dim ApiUrl = String.Format("{0}{1}", API_BASE_URL, API_SYNC_CURRENT_WEEK_ATTENDANCE)
        Using Httpclient As New HttpClient()
        Using Content As New PushStreamContent(Sub(stream, httpContext, transportContext)
                                                 Dim serializer As New JsonSerializer()

                                                 Using sw As New StreamWriter(stream)
                                                     Dim rootToken As Dictionary(Of String, JToken) = New Dictionary(Of String, JToken) From {
                                                        {"key", JToken.FromObject(clsCentreDetails.OasisDigitalKey)},
                                                        {"bookings", JToken.FromObject(bookings)}
                                                     }

                                                     serializer.Serialize(sw, rootToken)
                                                 End Using
                                             End Sub)
        Content.Headers.ContentType = New MediaTypeHeaderValue("application/json")

        Dim Response As HttpResponseMessage
        Response = Await Httpclient.PostAsync(ApiUrl, Content)
        Using Response

        If Response.StatusCode <> Net.HttpStatusCode.OK Then
            Throw New Exception("Bad content " & Response.ReasonPhrase)
        End If

        Dim ResponseContent = Response.Content

        Dim ResponseBody As String
        ResponseBody = Await ResponseContent.ReadAsStringAsync()

        Return ResponseBody
        End Using
        End Using
        End Using
    End Function




End Class
