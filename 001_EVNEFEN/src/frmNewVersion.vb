''' <summary>
''' Tells the user that a newer version is out, with its release notes (the comment of the
''' version record).
''' </summary>
Public Class frmNewVersion

    Public Sub New(ByVal Comment As String)
        InitializeComponent()
        txtComment.Text = Comment
    End Sub

End Class
