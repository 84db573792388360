''' <summary>
''' An entry of a checked list box: the value it stands for and the text shown.
''' </summary>
Public Class CheckBoxViewItem
    Public Property Item As Object
    Public Property Text As String

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
