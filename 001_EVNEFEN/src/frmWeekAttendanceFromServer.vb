''' <summary>
''' One week of bookings and sign-ins as the kiosk server holds them (Oasis or the KM kiosk, through
''' the provider given). A booking opens its details to correct the times or remove a signature; the
''' signatures can be viewed; Download and Upload open the provider's kiosk forms.
''' </summary>
Public Class frmWeekAttendanceFromServer

    ''' <summary>
    ''' Every server call, dialog and appearance setting goes through this provider.
    ''' </summary>
    Private ReadOnly provider As IBookingListFormProvider

    Public Sub New(provider As IBookingListFormProvider)
        InitializeComponent()
        Me.provider = provider
        Text = provider.FormTitle
        BackColor = provider.BackgroundColor
        grdBookings.BackgroundColor = provider.GridColor
    End Sub

    Private Sub frmWeekAttendanceFromServer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Date.Today)
        ' The pending-download label shows only when the provider asks for it; clicking it acts
        ' like Download.
        lblPendingDownload.Visible = provider.ShouldShowPendingDownload()
        If Not provider.IsDigialKeyProvided Then
            ' The notice and Close are passed to RunOnLoaded rather than run directly inside the
            ' Load handler.
            Me.RunOnLoaded(Sub()
                               MessageBox.Show(Me, provider.DigitalKeyMissingMessage, "Something is missing...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                               Close()
                           End Sub)
        End If
    End Sub

    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged
        ' The label is cleared first, so an invalid week leaves it blank.
        lblWeekDates.Text = ""
        If clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            Dim monday = clsYearWeekDates.GetMondayDateFromYW(txtYearWeek.Text)
            ' Monday plus 6 days gives Sunday, for example "03/06/2024 - 09/06/2024".
            lblWeekDates.Text = $"{monday:dd/MM/yyyy} - {monday.AddDays(6):dd/MM/yyyy}"
        End If
    End Sub

    Private Async Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            MsgBox("Not a Valid Week Number", , "Year Week Number")
            Return
        End If
        ' The button is disabled during the await, so a second fetch cannot overlap this one;
        ' Finally turns it back on.
        btnRefresh.Enabled = False
        UseWaitCursor = True
        lblStatus.Text = "Fetching the week from the server..."
        Try
            Dim items = Await provider.FetchWeek(txtYearWeek.Text)
            ' Bookings are sorted by class, then child, then date; ToList gives the grid a
            ' concrete list to bind.
            grdBookings.DataSource = items.OrderBy(Function(i) i.ClassName).ThenBy(Function(i) i.ChildName).ThenBy(Function(i) i.AttendanceDate).ToList()
            lblStatus.Text = $"{grdBookings.Rows.Count} booking(s)"
        Catch ex As Exception
            lblStatus.Text = "Fail to fetch the week."
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            UseWaitCursor = False
            btnRefresh.Enabled = True
        End Try
    End Sub

    Private Function SelectedBooking() As BookingListFormItem
        ' Both an empty grid and a row of another type give Nothing.
        Return TryCast(grdBookings.CurrentRow?.DataBoundItem, BookingListFormItem)
    End Function

    Private Sub btnDetails_Click(sender As Object, e As EventArgs) Handles btnDetails.Click, grdBookings.CellDoubleClick
        Dim booking = SelectedBooking()
        If booking Is Nothing Then Return
        ' The week is fetched again only when the details dialog returns OK.
        If frmKioskBookingDetailsDialog.ShowBookingDetailsDialog(booking, provider) = DialogResult.OK Then
            btnRefresh.PerformClick()
        End If
    End Sub

    Private Sub btnSignInSignature_Click(sender As Object, e As EventArgs) Handles btnSignInSignature.Click
        Dim booking = SelectedBooking()
        ' A booking with no sign-in signature has nothing to show.
        If booking Is Nothing OrElse String.IsNullOrEmpty(booking.SignInSignature) Then Return
        ' The title joins the child's name and the attendance date in dd/MM/yyyy form.
        provider.ShowSignatureAsync(booking.SignInSignature, $"Sign In - {booking.ChildName} {booking.AttendanceDate:dd/MM/yyyy}", booking.SignInIdentifyName)
    End Sub

    Private Sub btnSignOutSignature_Click(sender As Object, e As EventArgs) Handles btnSignOutSignature.Click
        Dim booking = SelectedBooking()
        If booking Is Nothing OrElse String.IsNullOrEmpty(booking.SignOutSignature) Then Return
        provider.ShowSignatureAsync(booking.SignOutSignature, $"Sign Out - {booking.ChildName} {booking.AttendanceDate:dd/MM/yyyy}", booking.SignOutIdentifyName)
    End Sub

    Private Sub btnDownload_Click(sender As Object, e As EventArgs) Handles btnDownload.Click, lblPendingDownload.Click
        provider.OpenDownloadDialog(txtYearWeek.Text, False)
    End Sub

    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        provider.OpenUploadDialog(txtYearWeek.Text, False)
    End Sub

End Class
