''' <summary>
''' Sets every hour limit to 9 and the care type OCC, and keeps the dataset.
''' </summary>
Public Class SessionCreatorOCC
	Inherits SessionCreator
	
	Public Sub New(ds as DataSet)
		NormalHrs = 9
		AdditionalHrs = 9
		MaxNormalHrs = 9
		AbsHrs = 9
		AdditionalAbsHrs = 9
	
		mAttendanceDataSet = ds 
		TypeOfCare = "OCC"
	End Sub
End Class
