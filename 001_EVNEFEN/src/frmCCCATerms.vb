''' <summary>
''' A form whose only code closes it when its close button is clicked.
''' </summary>
Public Class frmCCCATerms

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub
End Class
