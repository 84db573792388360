Imports System.IO
Imports System.Net.Http
Imports EVNEFEN
Imports Newtonsoft.Json.Linq

Namespace Global.KinderManager.BLL.Kiosk

    ''' <summary>
    ''' Fills the booking list form with one week of sign-ins from the KM kiosk server (the admin
    ''' server's kiosk address), and sends staff's corrections back to it.
    ''' </summary>
    Public Class KioskBookingListProvider
        Implements IBookingListFormProvider

        ''' <summary>
        ''' Built once per provider, so every call of this instance goes to the address chosen in
        ''' the constructor.
        ''' </summary>
        Private ReadOnly kioskClient As AdminApiClient
        ''' <summary>
        ''' Empty until the first request; after that it is reused for every later call and nothing
        ''' here clears it.
        ''' </summary>
        Private authToken As String

        Public Sub New()
            ' The training-mode setting picks the testing address, otherwise the live kiosk
            ' address; it is read only here, so a provider already made keeps its address when the
            ' setting changes.
            kioskClient = New AdminApiClient(If(EVNEFEN.My.MySettings.Default.KM_KioskTrainingModeActivated, EVNEFEN.My.MySettings.Default.KM_AdminKioskTestingUrl, EVNEFEN.My.MySettings.Default.KM_AdminKioskUrl))
        End Sub

        Public ReadOnly Property BackgroundColor As Color Implements IBookingListFormProvider.BackgroundColor
            Get
                Return Color.FromKnownColor(KnownColor.LightSteelBlue)
            End Get
        End Property

        Public ReadOnly Property GridColor As Color Implements IBookingListFormProvider.GridColor
            Get
                Return Color.FromKnownColor(KnownColor.AliceBlue)
            End Get
        End Property

        Public ReadOnly Property FormTitle As String Implements IBookingListFormProvider.FormTitle
            Get
                Return "Booking List from Kiosk Server"
            End Get
        End Property

        ''' <summary>
        ''' The form uses this to decide whether the kiosk can be reached at all; a blank or missing
        ''' digital key in the centre details gives False.
        ''' </summary>
        Public ReadOnly Property IsDigialKeyProvided As Boolean Implements IBookingListFormProvider.IsDigialKeyProvided
            Get
                Return Not String.IsNullOrEmpty(clsCentreDetails.KmKioskDigitalKey)
            End Get
        End Property

        Public ReadOnly Property DigitalKeyMissingMessage As String Implements IBookingListFormProvider.DigitalKeyMissingMessage
            Get
                Return String.Format("The digital key to connect with the Kiosk Server is missing.{0}{1}Please go to Settings > Centre Details > Integration and fill up the field KM Kiosk Digital Key with your key.", Environment.NewLine, Environment.NewLine)
            End Get
        End Property

        Public ReadOnly Property EnableRemoveSignature As Boolean Implements IBookingListFormProvider.EnableRemoveSignature
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The first call authenticates and stores the token; later calls return the stored token
        ''' without another request.
        ''' </summary>
        Private Async Function GetTokenAsync() As Task(Of String)
            If String.IsNullOrEmpty(authToken) Then authToken = Await kioskClient.KioskAuthenticate()
            Return authToken
        End Function

        ''' <summary>
        ''' Gets the token first, then the bookings for the year-week; each object in the response's
        ''' "bookings" array becomes one item, in the order the server sent them.
        ''' </summary>
        Public Async Function FetchWeek(yearWeek As String) As Task(Of IEnumerable(Of BookingListFormItem)) Implements IBookingListFormProvider.FetchWeek
            Dim week = Await kioskClient.GetWeekBookings(Await GetTokenAsync(), yearWeek)
            Dim items As New List(Of BookingListFormItem)
            ' Text fields are read through string interpolation, so a property missing from a
            ' booking gives an empty string; "date" is converted directly and has no such
            ' fallback.
            For Each booking As JObject In week("bookings")
                items.Add(New BookingListFormItem With {
                    .Id = $"{booking("id")}",
                    .ChildName = $"{booking("childName")}",
                    .ClassName = $"{booking("className")}",
                    .SessionName = $"{booking("sessionName")}",
                    .AttendanceDate = booking("date").ToObject(Of Date)(),
                    .SignInTime = FormatTime(booking("signInDateTime")),
                    .SignOutTime = FormatTime(booking("signOutDateTime")),
                    .SignInSignature = $"{booking("signInSignature")}",
                    .SignOutSignature = $"{booking("signOutSignature")}",
                    .AbsentSignature = $"{booking("absentSignature")}",
                    .SignInIdentifyName = $"{booking("signInBy")}",
                    .SignOutIdentifyName = $"{booking("signOutBy")}",
                    .SignAbsentIdentifyName = $"{booking("absentBy")}",
                    .IsAbsent = booking("isAbsent")?.ToObject(Of Boolean)()
                })
            Next
            Return items
        End Function

        ''' <summary>
        ''' A sign-in or sign-out time as HH:mm, blank when there is none.
        ''' </summary>
        Private Shared Function FormatTime(value As JToken) As String
            ' A missing value, a JSON null or empty text all give ""; otherwise the value is read
            ' as a date and written in 24-hour form, so half past two in the afternoon gives
            ' "14:30".
            If value Is Nothing OrElse value.Type = JTokenType.Null OrElse String.IsNullOrEmpty($"{value}") Then Return ""
            Return value.ToObject(Of Date)().ToString("HH:mm")
        End Function

        ''' <summary>
        ''' Every update sends all five fields together: times left out stay Nothing, and only the
        ''' flags passed as True ask the server to remove a signature.
        ''' </summary>
        Public Async Function UpdateBookingDetails(bookingId As String, Optional newSignInTime As String = Nothing, Optional newSignOutTime As String = Nothing, Optional removeSignIn As Boolean = False, Optional removeSignOut As Boolean = False, Optional removeSignAbsent As Boolean = False) As Task Implements IBookingListFormProvider.UpdateBookingDetails
            Await kioskClient.UpdateBooking(Await GetTokenAsync(), bookingId, New JObject From {
                {"signInTime", newSignInTime},
                {"signOutTime", newSignOutTime},
                {"removeSignIn", removeSignIn},
                {"removeSignOut", removeSignOut},
                {"removeSignAbsent", removeSignAbsent}
            })
        End Function

        ''' <summary>
        ''' Each Remove call sets exactly one flag through UpdateBookingDetails; True comes back
        ''' once the request completes, and a failed request surfaces as the awaited call's
        ''' exception rather than False.
        ''' </summary>
        Public Async Function RemoveSignIn(bookingId As String) As Task(Of Boolean) Implements IBookingListFormProvider.RemoveSignIn
            Await UpdateBookingDetails(bookingId, removeSignIn:=True)
            Return True
        End Function

        Public Async Function RemoveSignOut(bookingId As String) As Task(Of Boolean) Implements IBookingListFormProvider.RemoveSignOut
            Await UpdateBookingDetails(bookingId, removeSignOut:=True)
            Return True
        End Function

        Public Async Function RemoveAbsenceSignature(bookingId As String) As Task(Of Boolean) Implements IBookingListFormProvider.RemoveAbsenceSignature
            Await UpdateBookingDetails(bookingId, removeSignAbsent:=True)
            Return True
        End Function

        ''' <summary>
        ''' A signature is either the address of its image or the image itself in base64.
        ''' </summary>
        Public Async Function DownloadSignatureAsStream(signature As String) As Task(Of Stream) Implements IBookingListFormProvider.DownloadSignatureAsStream
            ' An absolute, well-formed address is downloaded with its own client, which is
            ' disposed afterwards; any other text is read as base64, and Convert throws a
            ' FormatException when it is not valid base64.
            If Uri.IsWellFormedUriString(signature, UriKind.Absolute) Then
                Using client As New HttpClient()
                    Return New MemoryStream(Await client.GetByteArrayAsync(signature))
                End Using
            End If
            Return New MemoryStream(Convert.FromBase64String(signature))
        End Function

        ''' <summary>
        ''' Being Async Sub, it cannot be awaited: the caller carries on at once and the dialog
        ''' opens only after the signature has been loaded.
        ''' </summary>
        Public Async Sub ShowSignatureAsync(signature As String, title As String, Optional signedBy As String = "", Optional contactNumber As String = "") Implements IBookingListFormProvider.ShowSignatureAsync
            Dim stream = Await DownloadSignatureAsStream(signature)
            frmSignatureDialog.ShowPictureFromStreamDialog(stream, title, signedBy, contactNumber)
        End Sub

        ''' <summary>
        ''' Always False, so the form never offers a pending-download prompt for the kiosk.
        ''' </summary>
        Public Function ShouldShowPendingDownload() As Boolean Implements IBookingListFormProvider.ShouldShowPendingDownload
            Return False
        End Function

        ''' <summary>
        ''' Shows the project's default instance of the form without blocking and brings it to the
        ''' front, so a second call reuses the window already open.
        ''' </summary>
        Public Sub OpenDownloadDialog(yearWeek As String, autoStartAndClose As Boolean) Implements IBookingListFormProvider.OpenDownloadDialog
            EVNEFEN.My.MyProject.Forms.frmKioskDownload.Show()
            EVNEFEN.My.MyProject.Forms.frmKioskDownload.BringToFront()
        End Sub

        ''' <summary>
        ''' Works like OpenDownloadDialog, for the kiosk upload form.
        ''' </summary>
        Public Sub OpenUploadDialog(yearWeek As String, autoStartAndClose As Boolean) Implements IBookingListFormProvider.OpenUploadDialog
            EVNEFEN.My.MyProject.Forms.frmKioskUpload.Show()
            EVNEFEN.My.MyProject.Forms.frmKioskUpload.BringToFront()
        End Sub
    End Class

End Namespace
