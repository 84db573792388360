''' <summary>
''' Confirmation dialog: the caller sets DisplayType and DisplayDate before showing it; closing with
''' OK or Cancel leaves 1 or 2 in ReturnValue for the caller to read.
''' </summary>
Public Class frmEnrolmentsConfirm

    Public DisplayType As String
    Public DisplayDate As Date
    Public MyParentForm As System.Windows.Forms.Form


    Private Sub butCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCancel.Click
        ReturnValue = 2
        Me.Close()

    End Sub

    Private Sub butOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butOK.Click
        ReturnValue = 1
        Me.Close()


    End Sub

    Private Sub frmEnrolmentsConfirm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblEnrolmentType.Text = DisplayType
        ' The Date is converted implicitly to text in the current culture's format.
        lblEnrolmentDate.Text = DisplayDate


    End Sub

End Class
