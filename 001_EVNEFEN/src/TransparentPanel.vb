''' <summary>
''' A panel laid over a form to shade it while work runs: its background is drawn with the given
''' Opacity (0 to 100 per cent) so the controls under it stay faintly visible.
''' </summary>
Public Class TransparentPanel
    Inherits Panel

    Private mOpacity As Integer = 50

    Public Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Public Property Opacity As Integer
        Get
            Return mOpacity
        End Get
        Set(value As Integer)
            mOpacity = Math.Max(0, Math.Min(100, value))
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        MyBase.OnPaintBackground(e)
        Dim shade As Color = If(BackColor.A = 0, Color.White, BackColor)
        Using b As New SolidBrush(Color.FromArgb(mOpacity * 255 \ 100, shade))
            e.Graphics.FillRectangle(b, ClientRectangle)
        End Using
    End Sub
End Class
