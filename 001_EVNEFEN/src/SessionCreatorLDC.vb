''' <summary>
''' Sets every hour limit to 12 and the care type LDC, and keeps the dataset.
''' </summary>
Public Class SessionCreatorLDC
	Inherits SessionCreator
	
	Public Sub New(ds as DataSet)
		NormalHrs = 12
		AdditionalHrs = 12
		MaxNormalHrs = 12
		AbsHrs = 12
		AdditionalAbsHrs = 12
		TypeOfCare = "LDC"
		mAttendanceDataSet = ds 
	End Sub
End Class
