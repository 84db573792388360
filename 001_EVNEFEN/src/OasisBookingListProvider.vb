' Shows a week's Oasis server bookings in the shared booking list form, supplying its colours,
' title, digital key check and dialogs. FetchWeek asks the OasisApiClient created in the
' constructor for a JSON array and maps each object into a BookingListFormItem. Signature values
' are either absolute URLs, which are downloaded, or base64 image text. The key check reads the
' centre settings on every access, so the form can test it before any fetch.
Imports System.Globalization
Imports System.IO
Imports System.Net.Http
Imports Newtonsoft.Json.Linq

Public Class OasisBookingListProvider
    Implements IBookingListFormProvider

    ''' <summary>
    ''' A single client is made here and reused by every FetchWeek call on this provider.
    ''' </summary>
    Sub New()
        oasisClient = New OasisApiClient()
    End Sub

    Public ReadOnly Property BackgroundColor As Color Implements IBookingListFormProvider.BackgroundColor
        Get
            Return Color.FromKnownColor(KnownColor.SandyBrown)
        End Get
    End Property

    Public ReadOnly Property GridColor As Color Implements IBookingListFormProvider.GridColor
        Get
            Return Color.FromKnownColor(KnownColor.NavajoWhite)
        End Get
    End Property

    Public ReadOnly Property IsDigialKeyProvided As Boolean Implements IBookingListFormProvider.IsDigialKeyProvided
        Get
            ' This is read from clsCentreDetails on each access, so a key entered in the settings
            ' counts without recreating the provider.
            Return Not String.IsNullOrEmpty(clsCentreDetails.OasisDigitalKey)
        End Get
    End Property

    Public ReadOnly Property DigitalKeyMissingMessage As String Implements IBookingListFormProvider.DigitalKeyMissingMessage
        Get
            ' Two newlines leave a blank line between the two sentences of the message.
            Return String.Format("The digital key to connect with Oasis Server is missing.{0}{1}Please go to Settings > Centre Details > Integration and fill up the field Oasis Digital Key with your key.", Environment.NewLine, Environment.NewLine)
        End Get
    End Property

    Public ReadOnly Property FormTitle As String Implements IBookingListFormProvider.FormTitle
        Get
            Return "Booking List from Oasis Server"
        End Get
    End Property

    Public ReadOnly Property EnableRemoveSignature As Boolean Implements IBookingListFormProvider.EnableRemoveSignature
        Get
            Return False
        End Get
    End Property

    Public Sub OpenDownloadDialog(yearWeek As String, autoStartAndClose As Boolean) Implements IBookingListFormProvider.OpenDownloadDialog
        ' Only the auto-start path hands the week to the download form. Otherwise the form opens
        ' as it is and yearWeek is not used.
        If autoStartAndClose Then
            frmOasisDownload.ShowAndStartDownload(yearWeek)
        Else
            frmOasisDownload.Show()
            frmOasisDownload.BringToFront()
        End If
    End Sub

    Public Sub OpenUploadDialog(yearWeek As String, autoStartAndClose As Boolean) Implements IBookingListFormProvider.OpenUploadDialog
        ' Both parameters are ignored, and the upload form is only shown and raised.
        frmOasisV2.Show()
        frmOasisV2.BringToFront()
    End Sub

    Public Function ShouldShowPendingDownload() As Boolean Implements IBookingListFormProvider.ShouldShowPendingDownload
        Return False
    End Function

    Private Function ParseServerDate(inputDate As String) As Date?
        Dim parsedDate As Date
        ' The format is exact, so a value with separators or a time part fails and yields Nothing.
        ' The month and day are numeric, so the culture does not affect the result.
        If Date.TryParseExact(inputDate, "yyyyMMdd", CultureInfo.GetCultureInfo("en-AU"), DateTimeStyles.None, parsedDate) Then
            Return parsedDate
        Else
            Return Nothing
        End If
    End Function

    Public Function RemoveAbsenceSignature(bookingId As String) As Task(Of Boolean) Implements IBookingListFormProvider.RemoveAbsenceSignature
        ' This matches EnableRemoveSignature being False. The result is an already completed False
        ' task.
        Return Task.FromResult(False)
    End Function

    Public Async Sub ShowSignatureAsync(signature As String, title As String, Optional signedBy As String = "", Optional contactNumber As String = "") Implements IBookingListFormProvider.ShowSignatureAsync
        ' A URL is fetched through HttpUtils before the dialog opens. Any other text goes to the
        ' dialog as base64 image data.
        If Uri.IsWellFormedUriString(signature, UriKind.Absolute) Then
            Dim stream = Await HttpUtils.LoadImageStream(signature)
            frmSignatureDialog.ShowPictureFromStreamDialog(stream, title, signedBy, contactNumber)
        Else
            frmSignatureDialog.ShowPictureFromBase64Dialog(signature, title, signedBy, contactNumber)
        End If
    End Sub

    Public Async Function FetchWeek(yearWeek As String) As Task(Of IEnumerable(Of BookingListFormItem)) Implements IBookingListFormProvider.FetchWeek
        Dim weekJsonArray As JArray = Await oasisClient.FetchWeeklyAttendance(yearWeek)
        Dim items As New List(Of BookingListFormItem)

        ' Each array element is cast to JObject, so a non-object element stops the whole fetch.
        For Each obj As JObject In weekJsonArray
            Dim item As New BookingListFormItem
            ' This key must be present, because ToString is called on the token directly. The
            ' other fields go through String.Format, which turns a missing key into an empty
            ' string.
            item.Id = obj("software_reference").ToString()
            ' Produces "last_name, first_name"; if either key is missing, only the comma and space
            ' remain for it.
            item.ChildName = String.Format("{0}, {1}", obj("last_name"), obj("first_name"))
            item.ClassName = String.Format("{0}", obj("classroom"))
            ' A date that is not eight digits in yyyyMMdd form leaves Nothing here, and the row
            ' is listed with no date (Date.MinValue) rather than failing the whole week.
            item.AttendanceDate = ParseServerDate(String.Format("{0}", obj("attendance_date"))).GetValueOrDefault()
            ' The server sends "00:00" when no time is recorded, and this is shown as blank. Any
            ' other text is kept unchanged.
            item.SignInTime = If(String.Format("{0}", obj("drop_time")) = "00:00", "", String.Format("{0}", obj("drop_time")))
            item.SignOutTime = If(String.Format("{0}", obj("pickup_time")) = "00:00", "", String.Format("{0}", obj("pickup_time")))
            item.SignInSignature = String.Format("{0}", obj("drop_signature"))
            item.SignOutSignature = String.Format("{0}", obj("pickup_signature"))
            ' Only a status of exactly "0" marks the row absent. A missing or different value
            ' counts as attending.
            item.IsAbsent = String.Format("{0}", obj("attendance_status")).Equals("0")
            items.Add(item)
        Next

        Return items
    End Function

    Public Async Function UpdateBookingDetails(bookingId As String, Optional newSignInTime As String = Nothing, Optional newSignOutTime As String = Nothing, Optional removeSignIn As Boolean = False, Optional removeSignOut As Boolean = False, Optional removeSignAbsent As Boolean = False) As Task Implements IBookingListFormProvider.UpdateBookingDetails
        MessageBox.Show("need to be implemented... " & bookingId)
        Await Task.FromResult(False)
    End Function

    ''' <summary>
    ''' Like ShowSignatureAsync: an absolute URL is downloaded, anything else is base64 image data.
    ''' </summary>
    Public Async Function DownloadSignatureAsStream(signature As String) As Task(Of Stream) Implements IBookingListFormProvider.DownloadSignatureAsStream
        If Uri.IsWellFormedUriString(signature, UriKind.Absolute) Then
            Return Await HttpUtils.LoadImageStream(signature)
        End If
        ' Text that is not valid base64 makes FromBase64String throw a FormatException. The
        ' returned stream starts at position 0.
        Return New MemoryStream(Convert.FromBase64String(signature))
    End Function

    Public Async Function RemoveSignIn(bookingId As String) As Task(Of Boolean) Implements IBookingListFormProvider.RemoveSignIn
        MessageBox.Show("need to be implemented... " & bookingId)
        Return Await Task.FromResult(False)
    End Function

    Public Async Function RemoveSignOut(bookingId As String) As Task(Of Boolean) Implements IBookingListFormProvider.RemoveSignOut
        MessageBox.Show("need to be implemented... " & bookingId)
        Return Await Task.FromResult(False)
    End Function

    ''' <summary>
    ''' This is set in the constructor and used only by FetchWeek.
    ''' </summary>
    Private oasisClient As OasisApiClient
End Class
