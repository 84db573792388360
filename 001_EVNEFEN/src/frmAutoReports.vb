''' <summary>
''' Runs the weekly reports that have an automatic mode, one after the other, for the week entered:
''' the emergency details, the bookings report and the teachers roll. Each report form is opened in
''' its auto mode, which picks every class and the week, and printed.
''' </summary>
Public Class frmAutoReports

    Private Sub frmAutoReports_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtWeekNo.Text = clsCentreDetails.CentreYearWeek
    End Sub

    Private Sub txtWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo.TextChanged
        lblWeekDates.Text = ""
        If clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
            Dim MondaysDate As Date = clsYearWeekDates.GetMondayDateFromYW(txtWeekNo.Text)
            lblWeekDates.Text = MondaysDate & " - " & DateAdd(DateInterval.Day, 6, MondaysDate)
        End If
    End Sub

    Private Sub butRun_Click(sender As Object, e As EventArgs) Handles butRun.Click
        If Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
            MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            Exit Sub
        End If

        If chkEmergencyDetails.Checked Then
            Dim frmEmergency As New frmEmergencyReport(True, txtWeekNo.Text)
            frmEmergency.MdiParent = Me.MdiParent
            frmEmergency.Show()
            frmEmergency.btnPrintSelected.PerformClick()
            frmEmergency.Close()
        End If
        If chkBookings.Checked Then RunRollReport("Bookings")
        If chkTeachersRoll.Checked Then RunRollReport("TeachersRoll")
    End Sub

    ''' <summary>In auto mode the roll selector closes itself once it has printed.</summary>
    Private Sub RunRollReport(NameOfReport As String)
        Dim frmRolls As New frmRollReportSelection(True, txtWeekNo.Text, NameOfReport)
        frmRolls.MdiParent = Me.MdiParent
        frmRolls.Show()
        frmRolls.btnPrint.PerformClick()
    End Sub
End Class
