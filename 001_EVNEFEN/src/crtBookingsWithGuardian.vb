Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Same shape as crtBookings: fixed resource names, one FieldObject registered with no section
''' name, and two positional section accessors.
''' </summary>
Public Class crtBookingsWithGuardian
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
        ' The objects its callers look up by name (there is no .rpt layout to hold them).
        AddReportObjects(Of FieldObject)(Nothing, "ClassName1")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "crtBookingsWithGuardian.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Fixed at True; a caller assigning False is silently ignored because the setter body is
    ''' empty.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Must stay equal to "EVNEFEN." followed by ResourceName, since neither property can be
    ''' changed at run time.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "EVNEFEN.crtBookingsWithGuardian.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Hidden from property grids and designer serialization; it is simply Sections(0), the first
    ''' section in the definition.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    ''' <summary>
    ''' Section3 is Sections(1), the second entry; the number in the name is not its index.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

End Class
