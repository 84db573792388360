''' <summary>
''' Asks for REMOVE before a recycle bin is emptied. The bin forms open it without waiting and read
''' EmptyBinResponse from its Closed event, so closing it any other way hands back an empty answer.
''' </summary>
Public Class frmEmptyBinConfirmation

    ''' <summary>
    ''' The typed word when OK was pressed (upper case), otherwise "".
    ''' </summary>
    Public Property EmptyBinResponse As String = ""

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        EmptyBinResponse = Trim(txtConfirm.Text).ToUpper
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        EmptyBinResponse = ""
        Me.Close()
    End Sub
End Class
