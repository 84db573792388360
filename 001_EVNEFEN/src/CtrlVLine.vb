''' <summary>
''' A vertical etched line used to divide a form into columns.
''' </summary>
Public Class CtrlVLine
    Inherits Control

    Public Sub New()
        SetStyle(ControlStyles.Selectable, False)
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw, True)
        TabStop = False
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim x As Integer = Width \ 2
        e.Graphics.DrawLine(SystemPens.ControlDark, x, 0, x, Height)
        e.Graphics.DrawLine(SystemPens.ControlLightLight, x + 1, 0, x + 1, Height)
    End Sub
End Class
