' A modal dialog that shows one booking's attendance details and lets the user change or remove
' the sign-in and sign-out times or the absent mark, then sends those edits to the provider.
' ShowBookingDetailsDialog creates the form with the booking item and provider and shows it. On
' Load, a one-shot dispatcher timer starts LoadForm on a pool thread. LoadForm fills the controls
' through the captured UI dispatcher and then downloads the signature images in parallel. The
' upload button checks that the form is dirty and valid, calls UpdateBookingDetails, and closes
' with OK on success. BeginLongTask and FinishLongTask bracket each provider call, locking the two
' panels and showing a wait cursor.
Imports System.Threading.Tasks

Public Class frmKioskBookingDetailsDialog

    ''' <summary>
    ''' Captured in Load on the UI thread. All control updates from background code are marshalled
    ''' through it, so it must be set before LoadForm runs.
    ''' </summary>
    Private uiDispatcher As System.Windows.Threading.Dispatcher
    ''' <summary>
    ''' Set, together with mProvider, only by ShowBookingDetailsDialog's object initializer before
    ''' ShowDialog. LoadForm and the handlers use both without null checks.
    ''' </summary>
    Private mBookingItem As BookingListFormItem
    Private mProvider As IBookingListFormProvider

    Private dispatcherTimer As System.Windows.Threading.DispatcherTimer
    Private Sub frmKioskBookingDetailsDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' CurrentDispatcher called from the Load handler's thread returns the dispatcher bound to
        ' the UI thread.
        Me.uiDispatcher = System.Windows.Threading.Dispatcher.CurrentDispatcher
        ' A zero interval at Loaded priority delays the callback until the dispatcher has
        ' processed its pending higher-priority work, so loading begins after the form is up.
        dispatcherTimer = New System.Windows.Threading.DispatcherTimer(TimeSpan.FromMilliseconds(0), System.Windows.Threading.DispatcherPriority.Loaded, Sub()
                                                                                                                                                      ' Disabling the timer first makes the callback run
                                                                                                                                                      ' once.
                                                                                                                                                      dispatcherTimer.IsEnabled = False
                                                                                                                                                      Try
                                                                                                                                                          ' Task.Run returns as soon as LoadForm is queued, so
                                                                                                                                                          ' the UI thread stays responsive while data and
                                                                                                                                                          ' images load.
                                                                                                                                                          Task.Run(AddressOf LoadForm)
                                                                                                                                                      Catch ex As Exception
                                                                                                                                                          Me.ShowErrorMessage(ex, "Unsuccessful")
                                                                                                                                                      End Try
                                                                                                                                                  End Sub, Me.uiDispatcher)
    End Sub

    ''' <summary>
    ''' The resize runs on the calling thread, and only the PictureBox assignment is marshalled. The
    ''' source image is disposed here, so callers must not use it afterwards.
    ''' </summary>
    Private Sub SetSignatureImage(image As Image, picBox As PictureBox)
        Dim imgResult As Bitmap = ImageUtils.ResizeImage(image, picBox.Width, picBox.Height)
        image.Dispose()
        uiDispatcher.Invoke(Sub() picBox.Image = imgResult)
    End Sub

    ''' <summary>
    ''' Invoke blocks until the UI work is done, so the panels are locked before the caller starts
    ''' its request. It works from any thread.
    ''' </summary>
    Private Sub BeginLongTask()
        uiDispatcher.Invoke(Sub()
                                Me.Panel4.Enabled = False
                                Me.Panel5.Enabled = False
                                Me.UseWaitCursor = True
                            End Sub)
    End Sub

    Private Sub FinishLongTask()
        uiDispatcher.Invoke(Sub()
                                Me.Panel4.Enabled = True
                                Me.Panel5.Enabled = True
                                Me.UseWaitCursor = False
                            End Sub)
    End Sub

    ''' <summary>
    ''' Reports dirty when a checked change box holds text that differs from the original time kept
    ''' in its Tag, or when any remove box is checked. For example, Tag "08:30" with the change box
    ''' checked and the text still "08:30" is not dirty.
    ''' </summary>
    Private Function IsFormDirty() As Boolean
        If Me.chkChangeTimeIn.Checked Then
            If Me.txtSignInTime.Text <> Me.txtSignInTime.Tag Then
                Return True
            End If
        End If

        If Me.chkChangeTimeOut.Checked Then
            If Me.txtSignOutTime.Text <> Me.txtSignOutTime.Tag Then
                Return True
            End If
        End If

        If Me.chkRemoveSignIn.Checked Then
            Return True
        End If

        If Me.chkRemoveSignOut.Checked Then
            Return True
        End If

        If Me.chkRemoveSignAbsent.Checked Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Each checked time is parsed with today's date in yyyy-MM-dd prepended, using the current
    ''' culture. "14:05" passes, while "25:00" fails and adds "Invalid Sign In Time.". The And
    ''' operator does not short-circuit, so TryParse also runs for unchecked boxes, but its result
    ''' is then ignored.
    ''' </summary>
    Private Function IsFormValid() As Boolean
        Dim validationList As New List(Of String)
        Dim result As DateTime

        If (Me.chkChangeTimeIn.Checked And DateTime.TryParse($"{DateTime.Today:yyyy-MM-dd} {Me.txtSignInTime.Text}", result) = False) Then
            validationList.Add("Invalid Sign In Time.")
        End If

        If (Me.chkChangeTimeOut.Checked And DateTime.TryParse($"{DateTime.Today:yyyy-MM-dd} {Me.txtSignOutTime.Text}", result) = False) Then
            validationList.Add("Invalid Sign Out Time.")
        End If

        ' All failures are shown together in one message, one per line.
        If validationList.Count > 0 Then
            Me.ShowErrorMessage(String.Join(Environment.NewLine, validationList), "Unsuccessful")
        End If

        Return validationList.Count = 0
    End Function

    ''' <summary>
    ''' The result is OK only after a successful upload, because btnUploadChanges sets it. Closing
    ''' the window otherwise yields the form's default result.
    ''' </summary>
    Public Shared Function ShowBookingDetailsDialog(bookingDetails As BookingListFormItem,
                                                    listProvider As IBookingListFormProvider) As DialogResult
        Return New frmKioskBookingDetailsDialog With {
            .mBookingItem = bookingDetails,
            .mProvider = listProvider
        }.ShowDialog()
    End Function

    ''' <summary>
    ''' Remove and change are mutually exclusive. Checking remove clears and disables the change box
    ''' and the time box, and unchecking re-enables them. Setting Checked in code does not raise
    ''' Click, so the edited text stays but is not sent.
    ''' </summary>
    Private Sub chkRemoveSignIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRemoveSignIn.Click
        Me.chkChangeTimeIn.Checked = False
        Me.chkChangeTimeIn.Enabled = Not Me.chkRemoveSignIn.Checked
        Me.txtSignInTime.Enabled = Not Me.chkRemoveSignIn.Checked
    End Sub
    ''' <summary>
    ''' Unchecking change restores the original time from Tag. The TextChanged handler is detached
    ''' during the reset so that it does not re-check the box.
    ''' </summary>
    Private Sub chkChangeTimeIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeTimeIn.Click
        Me.chkRemoveSignIn.Checked = False
        Me.chkRemoveSignIn.Enabled = Not Me.chkChangeTimeIn.Checked

        If Not Me.chkChangeTimeIn.Checked Then
            RemoveHandler Me.txtSignInTime.TextChanged, AddressOf txtSignInTime_TextChanged
            Me.txtSignInTime.Text = CStr(Me.txtSignInTime.Tag)
            AddHandler Me.txtSignInTime.TextChanged, AddressOf txtSignInTime_TextChanged
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the sign-in pair, applied to sign-out.
    ''' </summary>
    Private Sub chkRemoveSignOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRemoveSignOut.Click
        Me.chkChangeTimeOut.Checked = False
        Me.chkChangeTimeOut.Enabled = Not Me.chkRemoveSignOut.Checked
        Me.txtSignOutTime.Enabled = Not Me.chkRemoveSignOut.Checked
    End Sub

    ''' <summary>
    ''' Mirrors chkChangeTimeIn_Click for the sign-out controls.
    ''' </summary>
    Private Sub chkChangeTimeOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeTimeOut.Click
        Me.chkRemoveSignOut.Checked = False
        Me.chkRemoveSignOut.Enabled = Not Me.chkChangeTimeOut.Checked

        If Not Me.chkChangeTimeOut.Checked Then
            RemoveHandler Me.txtSignOutTime.TextChanged, AddressOf txtSignOutTime_TextChanged
            Me.txtSignOutTime.Text = CStr(Me.txtSignOutTime.Tag)
            AddHandler Me.txtSignOutTime.TextChanged, AddressOf txtSignOutTime_TextChanged
        End If
    End Sub

    ''' <summary>
    ''' Typing into the time box auto-checks the change box. The click logic is called directly
    ''' because setting Checked in code does not raise Click, and without it the remove box would
    ''' stay enabled.
    ''' </summary>
    Private Sub txtSignInTime_TextChanged(sender As Object, e As EventArgs)
        If Not Me.chkChangeTimeIn.Checked Then
            Me.chkChangeTimeIn.Checked = True
            chkChangeTimeIn_Click(Me.chkChangeTimeIn, EventArgs.Empty)
        End If
    End Sub

    Private Sub txtSignOutTime_TextChanged(sender As Object, e As EventArgs)
        If Not Me.chkChangeTimeOut.Checked Then
            Me.chkChangeTimeOut.Checked = True
            chkChangeTimeOut_Click(Me.chkChangeTimeOut, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Runs on a pool thread. InvokeAsync performs the fill on the UI thread. An absent booking
    ''' shows only the absent panel. Otherwise, each of the sign-in and sign-out panels appears only
    ''' when its time is non-empty, and Tag keeps the original text for the dirty check and the
    ''' revert.
    ''' </summary>
    Private Async Sub LoadForm()
        Await uiDispatcher.InvokeAsync(Sub()
                                           Me.txtChildName.Text = Me.mBookingItem.ChildName
                                           Me.txtClassSession.Text = $"{Me.mBookingItem.ClassName} - {Me.mBookingItem.SessionName}"
                                           Me.txtDate.Text = Me.mBookingItem.AttendanceDate.ToString("dd/MM/yyyy")
                                           Me.lblBookingId.Text = $"Booking Id: {Me.mBookingItem.Id} - Origin: {Me.mBookingItem.Origin}"

                                           If Me.mBookingItem.IsAbsent Then
                                               Me.pnAbsent.Visible = True
                                               Me.txtSignedAbsentBy.Text = Me.mBookingItem.SignAbsentIdentifyName
                                           Else
                                               If Not String.IsNullOrEmpty(Me.mBookingItem.SignInTime) Then
                                                   Me.pnSignIn.Visible = True
                                                   Me.txtSignedInBy.Text = Me.mBookingItem.SignInIdentifyName
                                                   Me.txtSignInTime.Text = Me.mBookingItem.SignInTime
                                                   Me.txtSignInTime.Tag = Me.mBookingItem.SignInTime
                                               End If

                                               If Not String.IsNullOrEmpty(Me.mBookingItem.SignOutTime) Then
                                                   Me.pnSignOut.Visible = True
                                                   Me.txtSignOutTime.Text = Me.mBookingItem.SignOutTime
                                                   Me.txtSignOutTime.Tag = Me.mBookingItem.SignOutTime
                                                   Me.txtSignedOutBy.Text = Me.mBookingItem.SignOutIdentifyName
                                               End If
                                           End If

                                           ' An archived booking is read-only. Its TextChanged
                                           ' handlers are never attached, so typing cannot
                                           ' auto-check anything.
                                           If Me.mBookingItem.IsArchived Then
                                               Me.btnUploadChanges.Visible = False
                                               Me.lblBookingAchieved.Visible = True
                                               Me.FlowLayoutPanel1.Enabled = False
                                           Else
                                               ' The handlers are attached only after the texts are
                                               ' filled, so the initial load does not mark the
                                               ' change boxes as checked.
                                               AddHandler Me.txtSignInTime.TextChanged, AddressOf txtSignInTime_TextChanged
                                               AddHandler Me.txtSignOutTime.TextChanged, AddressOf txtSignOutTime_TextChanged
                                           End If
                                       End Sub)

        ' After the await, execution continues off the UI thread, and LoadSignatures marshals its
        ' own UI work.
        Await LoadSignatures()
    End Sub
    ''' <summary>
    ''' Dirty is checked before validity. IsFormValid shows its own messages. proceedFurther is set
    ''' only when both checks pass and is cleared if the provider call throws.
    ''' </summary>
    Private Async Sub btnUploadChanges_Click(sender As Object, e As EventArgs) Handles btnUploadChanges.Click
        Dim proceedFurther As Boolean

        If Not Me.IsFormDirty() Then
            Me.ShowErrorMessage("Please make some changes first.", "Unsuccessful")
            Return
        ElseIf Not Me.IsFormValid() Then
            Return
        Else
            proceedFurther = True
        End If

        Try
            BeginLongTask()
            uiDispatcher.Invoke(Sub() lblStatus.Text = "Updating the booking details...")
            ' A time is sent only when its change box is checked, otherwise Nothing. The three
            ' remove flags are sent as they stand.
            Await mProvider.UpdateBookingDetails(mBookingItem.Id, If(chkChangeTimeIn.Checked, txtSignInTime.Text, Nothing), If(chkChangeTimeOut.Checked, txtSignOutTime.Text, Nothing), chkRemoveSignIn.Checked, chkRemoveSignOut.Checked, chkRemoveSignAbsent.Checked)
            uiDispatcher.Invoke(Sub() lblStatus.Text = "Booking Details Updated...")
        Catch ex As Exception
            proceedFurther = False
            Me.ShowErrorMessage(ex, "Unsuccessful")

            uiDispatcher.Invoke(Sub() lblStatus.Text = ex.Message)
        Finally
            ' The panels are unlocked whether the update succeeded or failed.
            FinishLongTask()
        End Try

        ' The dialog closes with OK only after a successful update. On failure it stays open with
        ' the error shown in lblStatus, so the user can retry.
        If proceedFurther Then
            MessageBox.Show($"Booking Details Updated.{System.Environment.NewLine}Some details might take up to 30 seconds to be processed.", "All Good ;)", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Starts one download for each non-empty signature reference, so zero to three run
    ''' concurrently, and keeps the panels locked until all of them finish.
    ''' </summary>
    Private Async Function LoadSignatures() As Task
        BeginLongTask()

        Try
            Dim loadSignatureTasks = New List(Of Task)

            If (Not String.IsNullOrEmpty(mBookingItem.SignInSignature)) Then
                loadSignatureTasks.Add(mProvider.DownloadSignatureAsStream(mBookingItem.SignInSignature).ContinueWith(Sub(taskResult As Task(Of IO.Stream))
                                                                                                                         ' Using keeps the stream open until
                                                                                                                         ' SetSignatureImage has decoded and resized it, then
                                                                                                                         ' disposes it. A null stream leaves that picture box
                                                                                                                         ' empty. Reading Result rethrows a failed download,
                                                                                                                         ' which faults this continuation.
                                                                                                                         Using stream = taskResult.Result
                                                                                                                             If stream IsNot Nothing Then SetSignatureImage(Image.FromStream(stream), Me.picSignIn)
                                                                                                                         End Using
                                                                                                                     End Sub))
            End If

            If (Not String.IsNullOrEmpty(mBookingItem.SignOutSignature)) Then
                loadSignatureTasks.Add(mProvider.DownloadSignatureAsStream(mBookingItem.SignOutSignature).ContinueWith(Sub(taskResult As Task(Of IO.Stream))
                                                                                                                          Using stream = taskResult.Result
                                                                                                                              If stream IsNot Nothing Then SetSignatureImage(Image.FromStream(stream), Me.picSignOut)
                                                                                                                          End Using
                                                                                                                      End Sub))
            End If

            If (Not String.IsNullOrEmpty(mBookingItem.AbsentSignature)) Then
                loadSignatureTasks.Add(mProvider.DownloadSignatureAsStream(mBookingItem.AbsentSignature).ContinueWith(Sub(taskResult As Task(Of IO.Stream))
                                                                                                                          Using stream = taskResult.Result
                                                                                                                              If stream IsNot Nothing Then SetSignatureImage(Image.FromStream(stream), Me.picAbsent)
                                                                                                                          End Using
                                                                                                                      End Sub))
            End If

            ' A failed download or decode surfaces here. Images that were already set stay
            ' visible.
            Await Task.WhenAll(loadSignatureTasks)
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            FinishLongTask()
        End Try
    End Function
End Class
