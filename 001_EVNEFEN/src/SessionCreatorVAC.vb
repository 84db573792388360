''' <summary>
''' Sets every hour limit to 12 and the care type VAC, and keeps the dataset.
''' </summary>
Public Class SessionCreatorVAC
	Inherits SessionCreator
	
	Public Sub New(ds as DataSet)
		NormalHrs = 12
		AdditionalHrs = 12
		MaxNormalHrs = 12
		AbsHrs = 12
		AdditionalAbsHrs = 12
	
		TypeOfCare = "VAC"
		mAttendanceDataSet = ds 
	End Sub
End Class
