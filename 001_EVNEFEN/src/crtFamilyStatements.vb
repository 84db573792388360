Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Registers eleven named objects with no section name and exposes six positional section
''' accessors, Sections(0) through Sections(5).
''' </summary>
Public Class crtFamilyStatements
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
        ' The objects its callers look up by name (there is no .rpt layout to hold them).
        AddReportObjects(Of ReportObject)(Nothing, "PictureBpay", "BoxBpay")
        ' Registers five TextObjects, again with Nothing where other reports pass a section name,
        ' after the two ReportObjects registered by the call before it.
        AddReportObjects(Of TextObject)(Nothing, "TextBillerCode", "TextBillerRef", "txtCurrentBond", "Text4", "Text6")
        ' Four FieldObjects complete the set: 2 ReportObjects + 5 TextObjects + 4 FieldObjects =
        ' 11 names, none tied to a section by name.
        AddReportObjects(Of FieldObject)(Nothing, "BPayBillerCode1", "BPayReferenceNumber1", "fldBond", "AbsCount1")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "crtFamilyStatements.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Fixed at True; the empty setter means no instance can change it.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Must stay "EVNEFEN." plus the ResourceName literal, as both properties ignore writes.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "EVNEFEN.crtFamilyStatements.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Sections(0); hidden from property grids and designer serialization like the five accessors
    ''' after it.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    ''' <summary>
    ''' GroupHeaderSection4 is Sections(1) while GroupFooterSection3 is Sections(2), so the numbers
    ''' in these names follow neither the index nor each other.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupHeaderSection4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    ''' <summary>
    ''' Index 2; the footer accessors continue in declaration order through index 5.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    ''' <summary>
    ''' Sections(3); any section inserted earlier in the layout would shift this name.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupFooterSection5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    ''' <summary>
    ''' Index 4, next to last.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupFooterSection6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Sections(5), the last of six accessors covering indices 0 to 5 with no gap.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupFooterSection7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

End Class
