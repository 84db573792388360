Imports System.Drawing.Drawing2D

Public NotInheritable Class ImageUtils

    Private Sub New()
    End Sub

    ''' <summary>
    ''' A copy of the image scaled to fit inside width x height, keeping its proportions.
    ''' </summary>
    Public Shared Function ResizeImage(image As Image, width As Integer, height As Integer) As Bitmap
        Dim scale As Double = Math.Min(width / image.Width, height / image.Height)
        Dim newWidth As Integer = Math.Max(1, CInt(image.Width * scale))
        Dim newHeight As Integer = Math.Max(1, CInt(image.Height * scale))
        Dim result As New Bitmap(newWidth, newHeight)
        Using g As Graphics = Graphics.FromImage(result)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.DrawImage(image, 0, 0, newWidth, newHeight)
        End Using
        Return result
    End Function

End Class
