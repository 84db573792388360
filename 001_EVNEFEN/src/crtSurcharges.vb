Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Report class that registers two fields under its one exposed section and fixes its resource
''' names.
''' </summary>
Public Class crtSurcharges
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
        ' The objects its callers look up by name (there is no .rpt layout to hold them).
        AddReportObjects(Of FieldObject)("GroupHeaderSection1", "PayDate1", "GroupNameGroupField1")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            ' The empty setter ignores writes, so this name is constant.
            Return "crtSurcharges.rpt"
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
            ' This is ResourceName with the EVNEFEN prefix; keep the two in step.
            Return "EVNEFEN.crtSurcharges.rpt"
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
            ' Index 0 of Sections. The constructor registers PayDate1 and GroupNameGroupField1
            ' under this section's name, so renaming the accessor or the section means updating
            ' that call too.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

End Class
