''' <summary>
''' One code of the CCS metadata lists: the code sent to the CCS and the text shown for it.
''' Combo boxes bind ShortCode as ValueMember and Description as DisplayMember.
''' </summary>
Public Class clsMetadataValue
    Public Property ShortCode As String
    Public Property Description As String

    Public Sub New(shortCode As String, description As String)
        Me.ShortCode = shortCode
        Me.Description = description
    End Sub

    Public Overrides Function ToString() As String
        Return Description
    End Function
End Class
