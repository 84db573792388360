Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Report class that registers eight footer fields and eight matching line objects by name.
''' </summary>
Public Class crtSchoolTransportDaily
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
        ' The objects its callers look up by name (there is no .rpt layout to hold them).
        AddReportObjects(Of FieldObject)(Nothing, "FooterField11", "FooterField21", "FooterField31", "FooterField41", "FooterField51", "FooterField61", "FooterField71", "FooterField81")
        ' Line objects are registered as the general ReportObject type. Their names run 1 to 8, in
        ' step with the FieldObject list above: FooterField11 pairs with FooterField1Line, and so
        ' on up to 8.
        AddReportObjects(Of ReportObject)(Nothing, "FooterField1Line", "FooterField2Line", "FooterField3Line", "FooterField4Line", "FooterField5Line", "FooterField6Line", "FooterField7Line", "FooterField8Line")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            ' The empty setter ignores writes, so this name is constant.
            Return "crtSchoolTransportDaily.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            ' This is ResourceName with the EVNEFEN prefix; rename both together.
            Return "EVNEFEN.crtSchoolTransportDaily.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
