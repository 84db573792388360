Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Report class that registers day fields and day sums per section, and exposes eight sections by
''' position.
''' </summary>
Public Class crtStatAttendanceByAgeReport
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
        ' The objects its callers look up by name (there is no .rpt layout to hold them).
        AddReportObjects(Of FieldObject)("DetailSection", "Mon2", "Tue2", "Wed2", "Thu2", "Fri2")
        ' Each call names the section its fields sit in, and those names match this class's own
        ' section accessors. The digit in a field name does not follow the section number:
        ' GroupFooterSection1 holds SumofMon1, GroupFooterSection2 holds SumofMon3,
        ' GroupFooterSection3 holds SumofMon4, and Section4 holds SumofMon2. Use the exact names
        ' listed here.
        AddReportObjects(Of FieldObject)("GroupFooterSection1", "SumofMon1", "SumofTue1", "SumofWed1", "SumofThu1", "SumofFri1")
        ' These sums end in 3 although the section is GroupFooterSection2.
        AddReportObjects(Of FieldObject)("GroupFooterSection2", "SumofMon3", "SumofTue3", "SumofWed3", "SumofThu3", "SumofFri3")
        AddReportObjects(Of FieldObject)("GroupFooterSection3", "SumofMon4", "SumofTue4", "SumofWed4", "SumofThu4", "SumofFri4")
        ' Section4 gets the sums ending in 2; each section has one field per weekday, Monday to
        ' Friday.
        AddReportObjects(Of FieldObject)("Section4", "SumofMon2", "SumofTue2", "SumofWed2", "SumofThu2", "SumofFri2")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            ' The empty setter ignores writes, so this name is constant.
            Return "crtStatAttendanceByAgeReport.rpt"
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
            ' This is ResourceName with the EVNEFEN prefix; the two must stay in step.
            Return "EVNEFEN.crtStatAttendanceByAgeReport.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Hidden from property grids and designer serialization, since the value is derived from the
    ''' report definition.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The three group headers take indexes 0 to 2 in order.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupHeaderSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property DetailSection() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The detail section sits at index 3, between the last header and the first footer.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Footers are stored in reverse of their headers. Header 3 is at index 2 and its
            ' footer at 4, while header 1 is at 0 and its footer at 6. Reordering groups in the
            ' layout would shift every accessor from here on.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The outermost footer comes last of the three, at index 6.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 7, after all the group footers; this is the section the SumofMon2 to SumofFri2
            ' fields are registered under.
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

End Class
