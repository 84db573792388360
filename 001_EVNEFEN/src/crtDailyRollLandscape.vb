Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class crtDailyRollLandscape

    Public Sub New()
        MyBase.New()
        ' The objects its callers look up by name (there is no .rpt layout to hold them).
        AddReportObjects(Of FieldObject)("Section3", "RTChildren1", "ChildsFullName1")
        AddReportObjects(Of TextObject)("Section3", "Text2", "Text3", "Text4", "Text5", "Text6", "Text7")
    End Sub

End Class
