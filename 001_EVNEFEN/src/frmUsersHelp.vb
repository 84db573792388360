' Shows a caption and message as read-only help text. The public constructor stores the text, and
' Load copies it into both a TextBox and a RichTextBox.
Partial Public Class frmUsersHelp

    ' adds helpscreen capacity

    Private MessageDisplayed As String

    Private Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Public Sub New(ByVal MyCaption As String, ByVal inMessage As String)
        Me.New()
        MyBase.Text = MyCaption
        MessageDisplayed = inMessage
    End Sub

    Private Sub frmUsersHelp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtDisplayText.Text = MessageDisplayed
        txtDisplayText.ReadOnly = True
        rtbDisplayText.Text = MessageDisplayed
        rtbDisplayText.ReadOnly = True
    End Sub

End Class
