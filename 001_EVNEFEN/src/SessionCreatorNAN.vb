Public Class SessionCreatorNAN
    Inherits SessionCreator

    ''' <summary>
    ''' Nanny care is one 24-hour session with no extra or absence hours.
    ''' </summary>
    Sub New(ByVal ds As DataSet)
        NormalHrs = 24
        AdditionalHrs = 0
        MaxNormalHrs = 24 ' in CC, this is maximum hours per day not session
        AbsHrs = 0
        AdditionalAbsHrs = 0
        TypeOfCare = "NANNY"

        mAttendanceDataSet = ds
    End Sub
End Class
