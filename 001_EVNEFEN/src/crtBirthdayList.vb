Imports System.ComponentModel

''' <summary>
''' Wraps the Crystal report loaded from the embedded resource named below. It also exposes one of
''' that report's sections directly.
''' </summary>
Public Class crtBirthdayList
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "crtBirthdayList.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' The setters ignore assigned values, so these names and the True flag stay fixed.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "EVNEFEN.crtBirthdayList.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Returns the section at index 0, whatever its kind, so it would return a different section if
    ''' the layout's sections were reordered. Hidden from the property grid and from
    ''' designer-written code.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

End Class
