''' <summary>
''' Configures SessionCreator for "ASC": 3.5-hour first sessions, 8.5-hour later sessions, 3.5-hour
''' absence caps.
''' </summary>
Public Class SessionCreatorASC
    Inherits SessionCreator
    Public Sub New(ByVal ds As DataSet)
        NormalHrs = 3.5
        AdditionalHrs = 8.5
        MaxNormalHrs = 12
        AbsHrs = 3.5
        AdditionalAbsHrs = 3.5
        TypeOfCare = "ASC"
        mAttendanceDataSet = ds
    End Sub
End Class
