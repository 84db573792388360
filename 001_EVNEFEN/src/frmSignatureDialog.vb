Imports System.IO

''' <summary>
''' Shows a signature taken at the kiosk (sign in, sign out or absence) with who signed and their
''' contact number.
''' </summary>
Public Class frmSignatureDialog

    ''' <summary>
    ''' The stream stays open while the dialog shows, because the picture is read from it.
    ''' </summary>
    Public Shared Function ShowPictureFromStreamDialog(stream As Stream, title As String, signedBy As String, contactNumber As String) As DialogResult
        Using dialog As New frmSignatureDialog
            dialog.Text = title
            dialog.picSignature.Image = Image.FromStream(stream)
            dialog.lblSignedBy.Text = signedBy
            dialog.lblContactNumber.Text = contactNumber
            Return dialog.ShowDialog()
        End Using
    End Function

    Public Shared Function ShowPictureFromBase64Dialog(signature As String, title As String, signedBy As String, contactNumber As String) As DialogResult
        Using stream As New MemoryStream(Convert.FromBase64String(signature))
            Return ShowPictureFromStreamDialog(stream, title, signedBy, contactNumber)
        End Using
    End Function

End Class
