Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Registers eighteen FieldObjects across two section names and exposes three positional section
''' accessors, Sections(0) to Sections(2).
''' </summary>
Public Class crtDailyRollCustom
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
        ' The objects its callers look up by name (there is no .rpt layout to hold them).
        AddReportObjects(Of FieldObject)("GroupHeaderSection2", "Heading11", "Heading21", "Heading31", "Heading41", "Heading51", "Heading61", "Heading71", "Heading81")
        ' Ten FieldObjects go under "Section3": RTChildren1, ChildsFullName1, and Heading12 to
        ' Heading82, whose names differ from the eight registered under "GroupHeaderSection2" only
        ' in the last digit, 2 here and 1 there.
        AddReportObjects(Of FieldObject)("Section3", "RTChildren1", "ChildsFullName1", "Heading12", "Heading22", "Heading32", "Heading42", "Heading52", "Heading62", "Heading72", "Heading82")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "crtDailyRollCustom.rpt"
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

    ''' <summary>
    ''' "EVNEFEN." plus ResourceName; the setter discards input, so a rename means editing both
    ''' literals together.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "EVNEFEN.crtDailyRollCustom.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Section2 is Sections(0); the accessors below take indices 1 and 2 in the order declared.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    ''' <summary>
    ''' Here GroupHeaderSection2 returns Sections(1), while crtBondReceipts returns Sections(0) for
    ''' the same name, so one report's section names say nothing about another's indices.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    ''' <summary>
    ''' Section3 is Sections(2), the third and last section this class exposes.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

End Class
