Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace KmApi

    ''' <summary>
    ''' A booking request a guardian made online. Status is Pending, Confirmed, Unavailable,
    ''' Duplicate or Cancelled; SessionName holds the chosen session's Guid once staff pick one.
    ''' </summary>
    Public Class BookingDto
        Public Property Id As String
        Public Property StudentId As String
        Public Property StudentName As String
        Public Property ClassId As String
        Public Property SessionName As String
        Public Property BookingDate As Date
        Public Property Status As String
        Public Property Notes As String
    End Class

    ''' <summary>
    ''' The centre's online bookings on the maker's childcare server: the booked weeks sent up, the
    ''' guardians' requests brought down and answered, the centre's online data and logo.
    ''' </summary>
    Public Class OnlineBookingsManager

        Private ReadOnly httpClient As HttpClient

        ''' <summary>
        ''' Nothing gives the manager its own HttpClient.
        ''' </summary>
        Public Sub New(httpClient As HttpClient)
            Me.httpClient = If(httpClient, HttpClientFactory.Create())
        End Sub

        Private ReadOnly Property CentreUrl As String
            Get
                Dim baseUrl = If(My.Settings.KM_KioskTrainingModeActivated, My.Settings.KM_AdminChildcareTestingUrl, My.Settings.KM_AdminChildcareUrl).TrimEnd("/"c)
                Return $"{baseUrl}/api/v2/online-bookings/{Uri.EscapeDataString(clsCentreDetails.CentreGUID)}"
            End Get
        End Property

        Private Async Function SendAsync(method As HttpMethod, path As String, Optional body As JToken = Nothing) As Task(Of String)
            Using request As New HttpRequestMessage(method, $"{CentreUrl}{path}")
                If body IsNot Nothing Then
                    request.Content = New StringContent(body.ToString(Formatting.None), Encoding.UTF8, "application/json")
                End If
                Using response = Await httpClient.SendAsync(request)
                    Dim text = Await response.Content.ReadAsStringAsync()
                    If Not response.IsSuccessStatusCode Then
                        Dim message = text
                        Try
                            message = If(JObject.Parse(text)("message")?.ToString(), text)
                        Catch ex As JsonException
                        End Try
                        Throw New HttpRequestException($"The online bookings server refused the request ({CInt(response.StatusCode)}): {message}")
                    End If
                    Return text
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Removes all the centre's online data (bookings, requests, logo); answers the server's
        ''' message.
        ''' </summary>
        Public Async Function ClearCentreData() As Task(Of String)
            Return $"{JObject.Parse(Await SendAsync(HttpMethod.Delete, ""))("message")}"
        End Function

        Public Function ClearCentreLogo() As Task
            Return SendAsync(HttpMethod.Delete, "/logo")
        End Function

        ''' <summary>
        ''' Sends the login-screen logo as a base64 PNG.
        ''' </summary>
        Public Function UpdateCentreLogo(logo As Image) As Task
            Using stream As New MemoryStream()
                logo.Save(stream, ImageFormat.Png)
                Return SendAsync(HttpMethod.Put, "/logo", New JObject From {{"image", Convert.ToBase64String(stream.ToArray())}})
            End Using
        End Function

        Public Async Function GetBookingRequests() As Task(Of List(Of BookingDto))
            Return JsonConvert.DeserializeObject(Of List(Of BookingDto))(Await SendAsync(HttpMethod.Get, "/requests"))
        End Function

        ''' <summary>
        ''' Sends staff's answers to the requests. With rollback set the server puts them back to
        ''' Pending (the local save failed). Answers the requests the guardians cancelled meanwhile.
        ''' </summary>
        Public Async Function UpdateBookingRequest(bookings As List(Of BookingDto), rollback As Boolean) As Task(Of List(Of BookingDto))
            Dim payload As New JObject From {
                {"rollback", rollback},
                {"requests", JArray.FromObject(bookings)}
            }
            Return JsonConvert.DeserializeObject(Of List(Of BookingDto))(Await SendAsync(HttpMethod.Post, "/requests", payload))
        End Function

        ''' <summary>
        ''' Sends the centre's session bookings of the year-weeks fromYearWeek to toYearWeek, with
        ''' its classes' sessions, so guardians see them online. The server replaces what it holds
        ''' for those weeks, or everything it holds when replaceAll is set.
        ''' </summary>
        Public Async Function Sync(fromYearWeek As String, toYearWeek As String, replaceAll As Boolean) As Task
            Dim bookings As New DataTable()
            Dim sessions As New DataTable()
            Using cn As New OleDbConnection(gblConnectionString)
                Using cmd = cn.CreateCommand()
                    cmd.CommandText = "Select t.AccountTransactionsGuid as Id, t.ChildGuid as StudentId, c.FirstName, c.Surname, t.TransDate as BookingDate, t.YearWeek, t.EntryGuid as SessionId, s.Name as SessionName, s.ClassGuid as ClassId
                                       From (AccountTransactions as t
                                       Inner Join Children as c On t.ChildGuid = c.ChildrenGuid)
                                       Left Join Sessions as s On t.EntryGuid = s.SessionsGUID
                                       Where t.EntryType = 2 And t.YearWeek >= ? And t.YearWeek <= ?"
                    cmd.Parameters.AddWithValue("@FromYearWeek", fromYearWeek)
                    cmd.Parameters.AddWithValue("@ToYearWeek", toYearWeek)
                    Using adapter As New OleDbDataAdapter(cmd)
                        adapter.Fill(bookings)
                    End Using
                End Using
                Using adapter As New OleDbDataAdapter("Select s.SessionsGUID as Id, s.Name, s.ClassGUID as ClassId, s.Start, s.Finish From Sessions as s Where s.Visible = True", cn)
                    adapter.Fill(sessions)
                End Using
            End Using

            Dim payload As New JObject From {
                {"fromYearWeek", fromYearWeek},
                {"toYearWeek", toYearWeek},
                {"replaceAll", replaceAll},
                {"bookings", JArray.FromObject(bookings)},
                {"sessions", JArray.FromObject(sessions)}
            }
            Await SendAsync(HttpMethod.Post, "/sync", payload)
        End Function

    End Class

End Namespace
