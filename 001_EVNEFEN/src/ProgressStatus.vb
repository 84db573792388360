''' <summary>
''' How far a long maintenance job has got: a message and, when known, the records done out of
''' the total.
''' </summary>
Public Class ProgressStatus
    Public Property Message As String
    Public Property Processed As Integer
    Public Property Total As Integer
End Class
