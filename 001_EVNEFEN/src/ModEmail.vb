''' <summary>
''' Sends the centre's e-mails through the mail service chosen in Centre Details
''' (Bootstrap.GetEmailService: the centre's SMTP server or SendGrid).
''' </summary>
Public Module ModEmail

    ''' <summary>
    ''' Sends one message with the attached files; ccAddresses may hold blanks, which are skipped, and
    ''' attachments the marks "No Attachment Required" (frmEmailing) and "No Attachment"
    ''' (modPublicVars.ExcursionAttachmentLocation, frmExcursionPrintOptions), which are no file.
    ''' Waits until the message is sent and throws when it could not be.
    ''' </summary>
    Public Sub SendMail(fromAddress As String, toAddress As String, subject As String, body As String, attachments As String(), Optional ccAddresses As String() = Nothing)
        ' Run on the thread pool so the wait does not block a continuation on the UI thread.
        Task.Run(Function() SendMailAsync(fromAddress, toAddress, subject, body, attachments, ccAddresses)).GetAwaiter().GetResult()
    End Sub

    Public Function SendMailAsync(fromAddress As String, toAddress As String, subject As String, body As String, attachments As String(), Optional ccAddresses As String() = Nothing) As Task
        Dim fromName As String = If(String.IsNullOrWhiteSpace(clsCentreDetails.EmailAddressName), clsCentreDetails.CentreName, clsCentreDetails.EmailAddressName)
        Return Bootstrap.GetEmailService().SendMailAsync(fromAddress, fromName, toAddress, subject, body,
                                                         If(attachments, New String() {}).Where(Function(a) a <> "No Attachment Required" AndAlso a <> "No Attachment"), If(ccAddresses, New String() {}))
    End Function

End Module
