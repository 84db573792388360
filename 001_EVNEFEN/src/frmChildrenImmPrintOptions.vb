''' <summary>
''' Prints one child's immunisation record, or e-mails it as a PDF to the family (ImmunisationReport,
''' which logs each e-mail in ImmunisationLog). The Children screen sets the three properties on the
''' default instance before ShowDialog, and reloads its e-mail log when OK comes back.
''' </summary>
Public Class frmChildrenImmPrintOptions

    Public Property SingleFamilyGuid As String
    Public Property SingleChildGuid As String
    Public Property ChildsFullName As String

    ''' <summary>
    ''' The default instance is only hidden between uses, so the fields are filled each time it shows.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Not Visible Then Exit Sub
        lblChildName.Text = "Immunisation record for " & ChildsFullName
        Dim family As DataTable = gblDBConnector.GetDataTable("Select EMail, Email2 From Families Where FamilyGuid = '" & Replace(SingleFamilyGuid, "'", "''") & "'")
        If family.Rows.Count > 0 Then
            txtEmail1.Text = family.Rows(0)("EMail").ToString
            txtEmail2.Text = family.Rows(0)("Email2").ToString
        Else
            txtEmail1.Clear()
            txtEmail2.Clear()
        End If
        chkInclude2ndEmailAddress.Checked = False
        txtSubject.Text = "Immunisation Record for " & ChildsFullName
        txtMessage.Text = "Please find attached the immunisation record for " & ChildsFullName & "."
        rbPreview.Checked = True
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        If rbEmail.Checked AndAlso Trim(txtEmail1.Text) = "" Then
            MsgBox("The family has no e-mail address", , "E-mail")
            Exit Sub
        End If
        Dim report As New ImmunisationReport
        report.Email1 = Trim(txtEmail1.Text)
        report.Email2 = Trim(txtEmail2.Text)
        report.EmailSub = txtSubject.Text
        report.EmailMess = txtMessage.Text
        report.ChkInclude2ndEmailAddress = chkInclude2ndEmailAddress.Checked
        report.PrintImmReport("", "Single", SingleChildGuid, clsCentreDetails.CentreYearWeek, False, If(rbEmail.Checked, "Email", "Preview"))
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub
End Class
