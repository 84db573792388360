''' <summary>
''' A group box whose caption sits in a coloured header band (HeaderColor, HeaderFont). When
''' IsTransparent is set the body is left unpainted so the parent shows through.
''' </summary>
Public Class KMGroupBox
    Inherits GroupBox

    ''' <summary>
    ''' Default band colour until HeaderColor is set; each setter here calls Invalidate so a change
    ''' is repainted at once.
    ''' </summary>
    Private mHeaderColor As Color = Color.LightSkyBlue
    ''' <summary>
    ''' Left as Nothing, the HeaderFont getter falls back to the control's own Font, so the header
    ''' follows the box's font until a separate one is given.
    ''' </summary>
    Private mHeaderFont As Font
    Private mIsTransparent As Boolean

    Public Sub New()
        ' UserPaint hands all drawing to OnPaint, SupportsTransparentBackColor allows a
        ' Transparent BackColor, and ResizeRedraw repaints on every resize because the header and
        ' border are sized from Width and Height.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Public Property HeaderColor As Color
        Get
            Return mHeaderColor
        End Get
        Set(value As Color)
            mHeaderColor = value
            Invalidate()
        End Set
    End Property

    Public Property HeaderFont As Font
        Get
            Return If(mHeaderFont, Font)
        End Get
        Set(value As Font)
            mHeaderFont = value
            Invalidate()
        End Set
    End Property

    Public Property IsTransparent As Boolean
        Get
            Return mIsTransparent
        End Get
        Set(value As Boolean)
            mIsTransparent = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Header band is the font height plus 6 pixels; a font 15 high gives a 21 pixel band.
    ''' </summary>
    Private ReadOnly Property HeaderHeight As Integer
        Get
            Return HeaderFont.Height + 6
        End Get
    End Property

    Public Overrides ReadOnly Property DisplayRectangle As Rectangle
        Get
            ' Child controls are laid out below the band with a 3 pixel margin: a 200 x 100 box
            ' with a 21 pixel band gives (3, 24, 194, 73). Math.Max keeps the size at zero, not
            ' negative, for very small boxes.
            Return New Rectangle(3, HeaderHeight + 3, Math.Max(0, Width - 6), Math.Max(0, Height - HeaderHeight - 6))
        End Get
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' The body is filled only when IsTransparent is off and BackColor is not Transparent;
        ' otherwise what the parent painted stays visible.
        If Not mIsTransparent AndAlso BackColor <> Color.Transparent Then
            Using b As New SolidBrush(BackColor)
                e.Graphics.FillRectangle(b, ClientRectangle)
            End Using
        End If
        Dim header As New Rectangle(0, 0, Width - 1, HeaderHeight)
        Using b As New SolidBrush(mHeaderColor)
            e.Graphics.FillRectangle(b, header)
        End Using
        ' Caption is inset 6 pixels from each side and cut with an ellipsis when it is wider than
        ' the band.
        TextRenderer.DrawText(e.Graphics, Text, HeaderFont, New Rectangle(6, 0, Width - 12, HeaderHeight), ForeColor,
                              TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        ' Border uses a darker shade of the header colour; Width - 1 and Height - 1 keep the right
        ' and bottom edges inside the client area.
        Using p As New Pen(ControlPaint.Dark(mHeaderColor))
            e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
        End Using
    End Sub
End Class
