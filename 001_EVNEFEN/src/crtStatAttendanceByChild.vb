Imports System.ComponentModel

''' <summary>
''' Report class that fixes its resource names and exposes six sections by position: two group
''' headers, the detail section and three group footers.
''' </summary>
Public Class crtStatAttendanceByChild
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            ' The empty setter ignores writes, so the name stays fixed.
            Return "crtStatAttendanceByChild.rpt"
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
            Return "EVNEFEN.crtStatAttendanceByChild.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Hidden from property grids and designer serialization, since the value is derived from the
    ''' report definition.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupHeaderYearWeek() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The year-week header comes first, at index 0.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupHeaderClasses() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The class header is at index 1, so it opens inside each year-week group.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property DetailSection() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The detail section is at index 2, between the headers and the footers.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupFooterClassNumbers() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The two class footers come next, at indexes 3 and 4, before the year-week footer.
            ' This is the reverse of the header order.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupFooterClassPercentages() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 4, the second of the two footers for the class group.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupFooterYearWeekPercentages() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The year-week footer is last, at index 5. Adding or moving a section in the layout
            ' changes what these indexes return.
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

End Class
