''' <summary>
''' Sends one test e-mail through the mail service chosen in Centre Details (ModEmail), from the
''' centre's e-mail address, so the settings can be checked.
''' </summary>
Public Class frmTestMail

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        txtTo.Text = clsCentreDetails.EmailAddress
        txtSubject.Text = "Test e-mail from " & clsCentreDetails.CentreName
        txtMessage.Text = "This is a test e-mail sent from Centre Details."
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        If Trim(txtTo.Text) = "" Then
            MsgBox("Please enter the address to send the test e-mail to", , "Test E-mail")
            Exit Sub
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            ModEmail.SendMail(clsCentreDetails.EmailAddress, Trim(txtTo.Text), txtSubject.Text, txtMessage.Text, New String() {})
            Me.Cursor = Cursors.Default
            MsgBox("Test e-mail sent to " & Trim(txtTo.Text), , "Test E-mail")
            DialogResult = DialogResult.OK
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, , "Test E-mail Failed")
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        DialogResult = DialogResult.Cancel
    End Sub
End Class
