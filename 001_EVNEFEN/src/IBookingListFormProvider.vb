' Defines what a booking-list form needs from its host. This covers loading one week's bookings,
' showing and downloading signatures, and editing or clearing sign-in, sign-out and absence
' signatures. It also covers opening download and upload dialogs for a week and supplying display
' colours and text. Most data operations return tasks, so callers must await them before relying
' on their outcome.
Imports System.Drawing
Imports System.IO
Imports System.Threading.Tasks

Public Interface IBookingListFormProvider
    ''' <summary>
    ''' A week is identified by a yearWeek string; the same key is passed to OpenDownloadDialog and
    ''' OpenUploadDialog.
    ''' </summary>
    Function FetchWeek(yearWeek As String) As Task(Of IEnumerable(Of BookingListFormItem))

    Sub ShowSignatureAsync(signature As String, title As String, Optional signedBy As String = "", Optional contactNumber As String = "")
    ''' <summary>
    ''' The optional arguments default to Nothing or False, so a caller passes only the times it
    ''' wants to set or the flags it wants to clear.
    ''' </summary>
    Function UpdateBookingDetails(bookingId As String, Optional newSignInTime As String = Nothing, Optional newSignOutTime As String = Nothing, Optional removeSignIn As Boolean = False, Optional removeSignOut As Boolean = False, Optional removeSignAbsent As Boolean = False) As Task
    Function RemoveSignIn(bookingId As String) As Task(Of Boolean)
    Function RemoveSignOut(bookingId As String) As Task(Of Boolean)
    Function RemoveAbsenceSignature(bookingId As String) As Task(Of Boolean)

    Function DownloadSignatureAsStream(signature As String) As Task(Of Stream)

    Function ShouldShowPendingDownload() As Boolean

    Sub OpenDownloadDialog(yearWeek As String, autoStartAndClose As Boolean)
    Sub OpenUploadDialog(yearWeek As String, autoStartAndClose As Boolean)

    ReadOnly Property BackgroundColor As Color
    ReadOnly Property GridColor As Color
    ReadOnly Property FormTitle As String
    ReadOnly Property IsDigialKeyProvided As Boolean
    ReadOnly Property DigitalKeyMissingMessage As String

    ReadOnly Property EnableRemoveSignature As Boolean
End Interface
