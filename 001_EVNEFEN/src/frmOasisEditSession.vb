''' <summary>
''' Form code where clicking the date label runs an empty handler.
''' </summary>
Public Class frmOasisEditSession

    ''' <summary>
    ''' The Handles clause, not the method name, binds this to lblOasisDate.
    ''' </summary>
    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles lblOasisDate.Click

    End Sub
End Class
