''' <summary>
''' The program maker's web site in a window of the program.
''' </summary>
Public Class frmWebPageHolder

    Private Const WEB_SITE_ADDRESS As String = "http://vendor-site.example/"

    Private Sub frmWebPageHolder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        wbWebPage.Navigate(WEB_SITE_ADDRESS)
    End Sub

End Class
